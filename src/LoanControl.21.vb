' Part of the loan screen: it reloads and summarises the loan list and handles the menus, links
' and mouse events around it. prestamosEstatus refilters curPrestamosTable and refills
' ListPrestamos. Most other handlers then look up the row for the selected or focused item in that
' same table by PrestamoID, so they act on whatever the last reload left there. Menu items for
' daily, unsettled or percentage-collected loans all go through downloadPrestamos with a different
' apartaciones value. The remaining handlers open dialogs for dates, guarantees, term changes and
' stored document copies. Errors are logged through Debug.debugg instead of being raised, except
' in prestamosEstatus.
Imports System.Data.SqlClient
Imports System.Windows.Forms.ListView
Imports System.Windows.Forms.ListViewItem
Imports ProBase.Generales
Imports CoreBase.Generales
Imports PresTion.Generales
Imports CoreBase.frmCITDepositos
Imports CoreBase.frmChequesForm
Imports CoreBase.frmCompromisoDePagos
Imports CoreBase.frmPenalizaciones
Imports CoreDB.PrestamosTableAdapters
Imports CoreDB.spCuotasTableAdapters
Imports CoreDB.sptblChequesCITTableAdapters
Imports CoreDB.sptblChequesTableAdapters
Imports CoreDB.sptblPenalizacionesTableAdapters
Imports CoreDB.tblMorasTableAdapters
Imports PresTion.frmPagoRecibido
Imports ProBase.Movimientos
Imports CoreBase.Employees
Imports coreTech.coreDB
Imports CoreBase.frmValidarPrestamo
Imports CoreDB.sptblPrestamosClienteTableAdapters
Imports CoreDB
Imports CoreBase
Imports coreTypes

Partial Public Class LoanControl
    Inherits CoreBase.coreCredits


    ''' <summary>
    ''' Reloads the loan list for one status and writes the totals line, the status label and the
    ''' window title. The accumulators below start at zero. They are passed to renderFill together
    ''' with the list, and their values are read back afterwards to build the summary text.
    ''' </summary>
    Public Sub prestamosEstatus(ByVal estatus As estadoDePrestamo, ByVal presType As apartaciones)
        Dim sumaCorriente As Decimal '‘’El Capital Corriente de los Préstamos no atrasados
        Dim sumaTotal As Decimal = 0
        Dim sumaAtrasado As Decimal = 0 '‘’El Capital Corriente de los Préstamos atrasados
        Dim sumaCobradoCapitales As Decimal = 0 '‘’El principal cobrado en todos los Préstamos
        Dim sumaCobradoMoras As Decimal = 0 '‘’Las moras pagadas
        Dim sumaCobradoServicios As Decimal = 0 '‘’Los servicios
        Dim sumaAtraso As Decimal = 0 '‘’El capital pendiente vencido del los Préstamos
        Dim sumaPrestadoCapitales As Decimal = 0 '‘’El capital de todos los Préstamos
        Dim sumaCapitalPendiente As Decimal = 0 '‘’Lo que falta por cobrar de capital de todos los Préstamos
        Dim sumaCobradosGastos As Decimal = 0 '‘’Gastos pagados
        Dim sumaGastos As Decimal = 0 '‘’Gastos por cobrar
        Dim sumaAtrasado180 As Decimal = 0 '‘’lo que esta atrasado mas de 180 dias
        Dim totalContados As Integer = 0 '‘’Cuantos Préstamos en cartera
        Dim totalAtrasado As Integer = 0 '‘’ Cuantos Préstamos con cuotas vencidas
        Dim totalEnMora As Integer = 0 '‘’ Cuantos Préstamos con cuotas atrasadas mas de la gracia
        Dim laDivision As Decimal = 0 '’°El promedio de los Préstamos
        Dim CapitalPctValues As Decimal = 0 '’°El porcentaje de importes
        Dim AtrasoPctValues As Decimal = 0 '’°El porcentaje de atraso
        Dim totalPrincipal As Decimal = 0 '’°Total del principal calculado segun la fecha
        Dim CapitalVencidoPct As Decimal = 0
        Dim ingresos As Decimal = 0
        Dim egresos As Decimal = 0

        ' switchStatus(True) here is matched by switchStatus(False) in the Finally, so the busy
        ' state is reset even when loading fails.
        Try
            PTent.switchStatus(True)

            ' Both lists and all status texts are cleared first, so nothing from the previous
            ' filter is left behind when no loans match.
            ListPrestamos.Items.Clear()
            ListCuotas.Items.Clear()
            PTent.statusText.Text = ""
            lblstatus.Text = ""
            cuotasBox.Text = "Cuotas"
            ' The filtered table replaces curPrestamosTable. This is the table the context-menu
            ' handlers search with FindByPrestamoID, so their lookups only find loans that pass
            ' this filter.
            curPrestamosTable = PTent.oLoans.refilter(curPrestamosTable, estatus, apartaciones.VisiblesEnPrestamos, 0, 0, 0, 0, 0)
            If curPrestamosTable.Count > 0 Then

                PTent.oLoans.renderFill(ListPrestamos, curPrestamosTable, totalContados, totalEnMora, totalAtrasado, sumaCobradoMoras, sumaCorriente, sumaTotal, sumaCobradoCapitales, laDivision, sumaCobradosGastos, sumaPrestadoCapitales, sumaAtrasado, sumaAtraso, sumaCobradoServicios, sumaAtrasado180, ingresos, sumaGastos, sumaCapitalPendiente, AtrasoPctValues, CapitalPctValues, listPrestamosCodigo, CapitalVencidoPct, egresos, totalPrincipal)
                ' laDivision is the loan count used as the divisor for the average. Requiring it
                ' to be above zero keeps the division further down from dividing by zero.
                If laDivision > 0 Then
                    If showPrestamosTotals Then
                        ' curEstiloDeImporteEnLinea picks which figures appear in the summary
                        ' link. Every "cobrado" amount shown is the sum of collected principal,
                        ' late fees, charges and services.
                        Select Case curEstiloDeImporteEnLinea
                            Case OpcionesEnLineaDeImportes.totalConCorriente
                                lnkDetallesDeImportes.Text = FormatNumber(laDivision, 0) & " Préstamos por un total de " & FormatCurrency(sumaTotal, 0) & " para cobrar un total de " & FormatCurrency(sumaCorriente, 0) & " de los cuales se ha cobrado " & FormatCurrency(sumaCobradoCapitales + sumaCobradoMoras + sumaCobradosGastos + sumaCobradoServicios, 0)
                            Case OpcionesEnLineaDeImportes.totalconVencido
                                lnkDetallesDeImportes.Text = FormatNumber(laDivision, 0) & " Préstamos por un total de " & FormatCurrency(sumaTotal, 0) & " con un total vencido de " & FormatCurrency(sumaAtraso, 0) & " y un total cobrado de " & FormatCurrency(sumaCobradoCapitales + sumaCobradoMoras + sumaCobradosGastos + sumaCobradoServicios, 0)
                            Case OpcionesEnLineaDeImportes.totalConVencidoYCorriente
                                lnkDetallesDeImportes.Text = FormatNumber(laDivision, 0) & " Préstamos por un total de " & FormatCurrency(sumaTotal, 0) & "  total corriente de " & FormatCurrency(sumaCorriente, 0) & " y un total vencido de " & FormatCurrency(sumaAtraso, 0)
                            Case OpcionesEnLineaDeImportes.detallado
                                lnkDetallesDeImportes.Text = FormatNumber(laDivision, 0) & " Préstamos " & FormatCurrency(sumaTotal, 0) & ", corriente " & FormatCurrency(sumaCorriente, 0) & ", atrasado > 90 días " & FormatCurrency(sumaAtrasado180, 0) & ", cobrado de " & FormatCurrency(sumaCobradoCapitales + sumaCobradoMoras + sumaCobradosGastos + sumaCobradoServicios, 0)
                            Case OpcionesEnLineaDeImportes.PromedioConAtrasoPorCapital
                                ' This style shows pending principal, then two overdue amounts
                                ' (CapitalVencidoPct and egresos) with their percentages formatted
                                ' to two decimals.
                                lnkDetallesDeImportes.Text = FormatNumber(laDivision, 0) & " Préstamos | Capital Pendiente " & FormatCurrency(totalPrincipal, 0) & " | Capital Atrasado<180 " & FormatCurrency(CapitalVencidoPct, 0) & " = " & FormatNumber(AtrasoPctValues, 2) & "% | Capital Atrasado " & FormatNumber(egresos, 0) & " = " & FormatNumber(CapitalPctValues, 2) & "%"
                            Case OpcionesEnLineaDeImportes.ingresoEgresosYOthers
                                lnkDetallesDeImportes.Text = FormatNumber(laDivision, 0) & " Préstamos " & FormatCurrency(sumaTotal, 0) & " | Pendiente " & FormatCurrency(sumaCorriente, 0) & " | Capital+Gastos " & FormatCurrency(sumaCapitalPendiente + sumaGastos, 0) & " | cobrado " & FormatCurrency(sumaCobradoCapitales + sumaCobradoMoras + sumaCobradosGastos + sumaCobradoServicios, 0)
                        End Select

                        ' When late fees were collected, the label names them and appends charges
                        ' if there are any. With no late fees, charges get a sentence of their
                        ' own. If both are zero, the label stays empty.
                        If sumaCobradoMoras > 0 Then
                            lblstatus.Text = "El monto cobrado incluye moras cobradas de " & FormatCurrency(sumaCobradoMoras, oConfig.decimalPlaces)
                            If sumaCobradosGastos > 0 Then
                                lblstatus.Text &= ", y Gastos/Cargos por un total de " & FormatCurrency(sumaCobradosGastos, oConfig.decimalPlaces)
                            End If
                        Else
                            lblstatus.Text = ""
                            If sumaCobradosGastos > 0 Then
                                lblstatus.Text = "El monto cobrado incluye Gastos/Cargos por un total de " & FormatCurrency(sumaCobradosGastos, oConfig.decimalPlaces)
                            End If
                        End If

                        PTent.Text = PTent.topTitle() & " => Prestado= " & FormatCurrency(sumaPrestadoCapitales, 0) & " | Capital Pendiente " & FormatCurrency(sumaCapitalPendiente, 0)
                        ' The average is the total divided by the count and rounded to whole
                        ' units. For example, a total of 150000 over 3 loans gives 50000.
                        PTent.statusText.Text = "Promedio de los " & FormatNumber(laDivision, 0) & " Préstamos es igual a " & FormatCurrency(Decimal.Round(Decimal.Parse(sumaTotal / laDivision), 0), oConfig.decimalPlaces)



                    Else
                        ' With totals turned off, only the loan count is shown.
                        lnkDetallesDeImportes.Text = FormatNumber(laDivision, 0) & " Préstamos."
                    End If


                End If

            Else
                ' When nothing matches, the labels explain that the loan and installment menus
                ' stay unavailable until an item is clicked.
                lblstatus.Text = ""
                cuotasBox.Text = "Cuotas - Debe hacerle clic a una cuota para que el menú de cuotas se habilite."
                lnkDetallesDeImportes.Text = "Préstamos - Debe hacerle clic a un Préstamos para que el menú de Préstamos se habilite."
                PTent.statusText.Text = "No se encontraron Préstamos con los filtros elegidos."
                Debug.debugg.handleMessage("El menú flotante de los Préstamos va a estar deshabilitado mientras no se elijan Préstamos en la moneda elegida.")
            End If

        Catch ex As Exception
            ' The error is logged and then thrown again, so the caller of prestamosEstatus also
            ' sees the failure.
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
            Throw ex
        Finally
            ' Resetting the progress bar is wrapped in its own Try. An error here is ignored, so
            ' it cannot replace the exception already travelling out of the method.
            Try
                PTent.statusProgressBar.Maximum = 100
                PTent.switchStatus(False)
            Catch ex As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Opens the cheque registration with Nothing, meaning no preselected record. Errors are logged
    ''' and shown.
    ''' </summary>
    Private Sub AgregarChequeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgregarChequeToolStripMenuItem.Click
        Try
            Me.registrarCheque(Nothing)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

    Private Sub DiarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DiarioToolStripMenuItem.Click

        Try
            ' Loads daily-frequency loans. In this call the first argument carries a payment
            ' frequency, whereas the percentage handler passes a number in the same slot.
            Me.downloadPrestamos(FrecuenciaDePagos.Diariamente, apartaciones.PrestamosDiarios, 0, True)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Asks for a whole-number percentage in a small input dialog placed at the current pointer
    ''' position. If valid, it loads loans whose collection matches that percentage.
    ''' </summary>
    Private Sub CobradoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CobradoToolStripMenuItem.Click
        Dim entrancePoint As New frmInput
        Dim aliAsShort As Short = 0

        Try
            entrancePoint.Top = PTent.getcurPoint().Y
            entrancePoint.Left = PTent.getcurPoint().X
            entrancePoint.lblMonto.Text = "Entrar %"

            entrancePoint.ShowDialog()

            If entrancePoint.operacioCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada.")
            Else
                ' TryParse into a Short rejects text that is not a number and values beyond the
                ' Short range, such as "40000". Both cases, and anything outside 1 to 100, end in
                ' the same message. For example, "25" is accepted, while "0" and "101" are
                ' refused.
                If Int16.TryParse(entrancePoint.txtMonto.Text, aliAsShort) Then
                    If aliAsShort > 0 And aliAsShort <= 100 Then
                        ' The percentage goes in the first argument, and
                        ' apartaciones.PorcentajeDeCobro tells downloadPrestamos how to read it.
                        Me.downloadPrestamos(aliAsShort, apartaciones.PorcentajeDeCobro, 0, True)
                    Else
                        Debug.debugg.handleMessage("Debe escribir un número entero del 1 al 100.")
                    End If
                Else
                    Debug.debugg.handleMessage("Debe escribir un número entero del 1 al 100.")
                End If
            End If


        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        Finally
            Try
                ' The input form is destroyed whether the user confirmed, cancelled or an error
                ' occurred. Any failure while destroying it is ignored.
                entrancePoint.destroy()
            Catch ex As Exception

            End Try
        End Try
    End Sub

    Private Sub SinSaldarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SinSaldarToolStripMenuItem.Click

        Try
            ' Nothing is passed as the first argument because this list is not limited by
            ' frequency or percentage.
            Me.downloadPrestamos(Nothing, apartaciones.PrestamosSinCancelar, 0, True)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub ListPrestamos_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListPrestamos.MouseLeave
        Try
            ' Hides the description tooltip when the pointer leaves the list. Errors are ignored,
            ' because a tooltip that is already hidden is of no concern.
            PTent.descriptionTip.Hide(PTent)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The loan context menu is enabled only while at least one row is selected. This keeps its
    ''' handlers from running against an empty selection.
    ''' </summary>
    Private Sub ListPrestamos_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListPrestamos.MouseUp
        Try
            If ListPrestamos.SelectedItems.Count > 0 Then
                ContextMenuPrestamos.Enabled = True
            Else
                ContextMenuPrestamos.Enabled = False
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule for the installment list and its own context menu.
    ''' </summary>
    Private Sub ListCuotas_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListCuotas.MouseUp
        Try
            If ListCuotas.SelectedItems.Count > 0 Then
                ContextMenuCuotas.Enabled = True
            Else
                ContextMenuCuotas.Enabled = False
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Both guarantee lists share ContextMenuGarantia, so its enabled state follows whichever list
    ''' was clicked last.
    ''' </summary>
    Private Sub garantiaList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles garantiaList.MouseUp
        Try
            If garantiaList.SelectedItems.Count > 0 Then
                ContextMenuGarantia.Enabled = True
            Else
                ContextMenuGarantia.Enabled = False
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub garantiaListGarante_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles garantiaListGarante.MouseUp
        Try
            If garantiaListGarante.SelectedItems.Count > 0 Then
                ContextMenuGarantia.Enabled = True
            Else
                ContextMenuGarantia.Enabled = False
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a report table that holds only the selected loans, then requests the daily
    ''' collections report for them. If nothing is selected, an empty table is passed.
    ''' </summary>
    Private Sub InformeDeCobrosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InformeDeCobrosToolStripMenuItem.Click

        Dim presString As ListViewItem = Nothing
        Dim presTable As New prestamosDS.spPrestamosDataTable

        Try

            For Each presString In ListPrestamos.SelectedItems
                ' ImportRow copies the matching row from curPrestamosTable into presTable, so the
                ' report works on its own table rather than the shared one.
                presTable.ImportRow(curPrestamosTable.FindByPrestamoID(presString.Text))
            Next

            PTent.oLoans.InformeDeCobros(presTable, tipoDeInformes.InformeDiarioDeCobros, Nothing)


        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Lets an authorized user pick a new start date for the contract being built. It then moves
    ''' the first installment date and recalculates the payments.
    ''' </summary>
    Private Sub lnkFecha_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFecha.LinkClicked
        Dim elCalendar As frmCalendar = Nothing
        Try
            elCalendar = New frmCalendar(PTent.oConfig, PTent.oLoans.currentTime)

            ' The authorization check happens after the calendar has been created. The Finally
            ' therefore disposes it whether or not it was shown.
            If PTent.oLoans.estaAutorizado(Funciones.BuscarPrestamos, PTent.oConfig.curEmpleadoCargo) Then

                elCalendar.Top = MousePosition.Y + 30
                elCalendar.Left = MousePosition.X + 30
                Call elCalendar.ShowDialog()
                If elCalendar.operacionCancelada Then
                    Debug.debugg.handleMessage("La operación ha sido cancelada")
                Else
                    ' Changes are applied only when a date was actually chosen.
                    If PTent.oConfig.selectedaDate Then
                        PTent.aContract.PrestamoRow.Fecha = Config.curConf.startDate(PTent.oConfig.selectedDate)
                        lnkFecha.Text = oConfig.shortFecha(PTent.oConfig.selectedDate)
                        fechaInicial = PTent.oConfig.selectedDate

                        ' The first installment date is one payment period after the new start
                        ' date, using the configured frequency. It must be set before
                        ' recalcularLosPagos so the schedule is built from the new dates.
                        PTent.aContract.PrestamoRow.FechaInicioDeIncurrimiento = Config.curConf.proximaFechaDePago(Config.curConf.FrecuenciaDePagoIndex, Config.curConf.startDate(PTent.oConfig.selectedDate), redondearMesesA30Dias, 1)
                        lnkCuotaInicial.Text = oConfig.shortFecha(PTent.aContract.PrestamoRow.FechaInicioDeIncurrimiento)
                        Call recalcularLosPagos(True)

                    End If
                End If

            Else
                Debug.debugg.handleMessage("No está autorizado para cambiar la fecha de gestionar Préstamos.")
            End If
        Catch ex As Exception
            Debug.debugg.handleMessage(ex, Config.curConf.developingMachine, True)
        Finally
            If elCalendar IsNot Nothing Then
                elCalendar.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Downloads the stored request copy for the focused loan from the folder named "Solicitudes"
    ''' plus the current year. If no row is focused, the lookup throws and the Catch logs the error.
    ''' </summary>
    Private Sub VerCopiaDeSolicitudToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerCopiaDeSolicitudToolStripMenuItem.Click
        Try

            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            PTent.oLoans.descargarDigitalCopia(curPrestamoRow.SolicitudID, "Solicitudes " & Now.Year, Entidades.Solicitudes, DigitalFilesTypes.Solicitud, Long.MinValue)

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)

        End Try
    End Sub

    ''' <summary>
    ''' Identical to the handler above except that it asks for the approval document type instead of
    ''' the request.
    ''' </summary>
    Private Sub VerCopiaDeSolicitudToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerCopiaDeSolicitudToolStripMenuItem1.Click
        Try

            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            PTent.oLoans.descargarDigitalCopia(curPrestamoRow.SolicitudID, "Solicitudes " & Now.Year, Entidades.Solicitudes, DigitalFilesTypes.Aprovacion, Long.MinValue)

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)

        End Try
    End Sub

    Private Sub ModificarTérminoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificarTérminoToolStripMenuItem.Click

        Try
            ' The term-change form receives the focused loan's row from curPrestamosTable. Its
            ' owner is set to PTent, so it opens as a modal child of the main window.
            Dim miFormulario As Form = New frmModificarTermino(PTent, curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text))

            miFormulario.Owner = PTent

            Call miFormulario.ShowDialog()

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Calculates late-fee portions from the raw text of the payment, amount, percentage and grace
    ''' boxes. It does nothing until progLoaded is set, and it only warns if no loan has been
    ''' started.
    ''' </summary>
    Private Sub lnkCalcularMoras_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCalcularMoras.LinkClicked
        Try


            If progLoaded Then
                If prestamoComenzado Then
                    Me.calculatePorcionesMoratorias(PTent.oLoans.oLoans, txtPagos.Text, txtMontoMesMoratorio.Text, txtPorcentageMoratorio.Text, txtMontoCuotaMoratoria.Text, txtGraciaMoratoria.Text, txtGraciaMoratoriaCuota.Text)
                Else
                    Debug.debugg.handleMessage("Debe comenzar un Préstamo antes de hacer los cálculos moratorios.")
                End If
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub


    Private Sub MostrarGarantíasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MostrarGarantíasToolStripMenuItem.Click
        ' Opens the guarantee form for the focused loan under the client profile.
        Dim laGarantia As ProBase.frmGarantiaPro = Nothing

        Try

            laGarantia = New ProBase.frmGarantiaPro(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text), PTent, tipoDePerfil.Cliente)
            laGarantia.Owner = PTent
            Call laGarantia.ShowDialog()

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        Finally
            Try
                ' destroy runs in its own Try. If the form was never created, laGarantia is
                ' Nothing and that failure is absorbed here.
                laGarantia.destroy()
            Catch ex As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Shows the co-debtor's guarantees only when the loan has a GaranteeID. Otherwise it tells the
    ''' user that the loan has no co-debtor and opens no form.
    ''' </summary>
    Private Sub MostrarGarantíasToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MostrarGarantíasToolStripMenuItem1.Click
        Dim laGarantia As frmGarantia = Nothing

        Try
            If Not curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text).IsGaranteIDNull Then

                laGarantia = New frmGarantia(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text), PTent, tipoDePerfil.Garante)

                laGarantia.Owner = PTent

                Call laGarantia.ShowDialog()

            Else
                Debug.debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene Co-Deudor")
            End If

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        Finally
            Try
                ' When no co-debtor exists, laGarantia is still Nothing at this point. The inner
                ' Try absorbs the resulting failure.
                laGarantia.destroy()
            Catch ex As Exception

            End Try
        End Try
    End Sub
End Class
