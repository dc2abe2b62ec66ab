' Menu handlers of LoanControl that filter the loan list or start loan actions. Most handlers turn
' a menu choice into a filter kind from coreTypes.apartaciones, plus an optional value, and pass
' both to downloadPrestamos. Handlers that need a value first show a modal frmInput or frmCalendar
' placed at PTent.getcurPoint. They stop with a message on cancellation and release the dialog in
' a Finally block. Calendar handlers read the chosen date from the shared PTent.oConfig rather
' than from the dialog, and range handlers show the same dialog twice. Each handler catches its
' own exceptions and logs them through Debug.debugg.debugLog, so no error reaches the WinForms
' event loop.
Imports CoreDB

Partial Public Class LoanControl

    Inherits CoreBase.coreCredits

#Region "fichas"

#Region "prestamos"

#Region "prestamos.generalFilter"

    ''' <summary>
    ''' Unlike the other filter handlers, this call passes only a loan state (estadoDePrestamo) and
    ''' no apartaciones filter kind.
    ''' </summary>
    Private Sub SaldadosEmbargadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaldadosEmbargadosToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(coreTypes.estadoDePrestamo.permanentementeSaldadoEmbargo)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    Private Sub SaldadosColectandoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaldadosColectandoToolStripMenuItem.Click
        Try

        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The value is Nothing because the filter kind vencidos says all that is needed; the same
    ''' Nothing-plus-kind form is used for enTérmino, pendientes, confirmados, anulados and enLegal.
    ''' </summary>
    Private Sub TérminoVencidoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TérminoVencidoToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(Nothing, coreTypes.apartaciones.vencidos)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The focused ListPrestamos item's Text is used as the PrestamoID key into curPrestamosTable.
    ''' Passing True here separates this call from the excessive-discount handler, which passes
    ''' False. If no item is focused, FocusedItem is Nothing, and the resulting exception is caught
    ''' and logged.
    ''' </summary>
    Private Sub DescontarMorasToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            Me.PTent.descontarMoras(Me.curPrestamosTable.FindByPrestamoID(Me.ListPrestamos.FocusedItem.Text), True)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The four frequency handlers differ only in the FrecuenciaDePagos value. That enum value
    ''' travels as the filter value, and the filter kind is always frecuencia.
    ''' </summary>
    Private Sub SemanalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SemanalToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(coreTypes.FrecuenciaDePagos.semanal, coreTypes.apartaciones.frecuencia)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    Private Sub DecenalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DecenalToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(coreTypes.FrecuenciaDePagos.decenal, coreTypes.apartaciones.frecuencia)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    Private Sub QuincenalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuincenalToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(coreTypes.FrecuenciaDePagos.quincenal, coreTypes.apartaciones.frecuencia)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    Private Sub MensualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MensualToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(coreTypes.FrecuenciaDePagos.mensual, coreTypes.apartaciones.frecuencia)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for an installment count through frmInput, relabelled "Cuotas", and filters with
    ''' cuotasPagadas. For example, typing "12" loads loans with 12 paid installments. "12.5" or an
    ''' empty box fails Integer.TryParse, so nothing is loaded and no message is shown.
    ''' </summary>
    Private Sub CuotasToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CuotasToolStripMenuItem1.Click
        Dim calendario As New CoreBase.frmInput
        Dim cuotas As Integer = 0
        Try
            calendario.Top = Me.PTent.getcurPoint.Y
            calendario.Left = Me.PTent.getcurPoint.X
            calendario.lblMonto.Text = "Cuotas"
            calendario.ShowDialog()
            ' The cancel flag is checked before txtMonto is read, so text typed before cancelling
            ' is never used.
            If calendario.operacioCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada.")

                Exit Sub
            End If
            If Integer.TryParse(calendario.txtMonto.Text, cuotas) Then
                Me.downloadPrestamos(cuotas, coreTypes.apartaciones.cuotasPagadas)
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        Finally
            Try
                calendario.destroy()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same prompt pattern, parsed as Decimal under the current culture, so a value such as
    ''' "1500.50" is accepted where the culture uses a dot decimal separator. The filter kind is
    ''' pagos.
    ''' </summary>
    Private Sub PagosToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PagosToolStripMenuItem1.Click
        Dim calendario As New CoreBase.frmInput
        Dim monto As Decimal = 0
        Try
            calendario.Top = Me.PTent.getcurPoint.Y
            calendario.Left = Me.PTent.getcurPoint.X
            calendario.lblMonto.Text = "Pagos"
            calendario.ShowDialog()
            If calendario.operacioCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            If Decimal.TryParse(calendario.txtMonto.Text, monto) Then
                Me.downloadPrestamos(monto, coreTypes.apartaciones.pagos)
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        Finally
            Try
                calendario.destroy()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same Decimal prompt as the Pagos handler, filtering by the amount lent (prestado).
    ''' </summary>
    Private Sub PrestadoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PrestadoToolStripMenuItem1.Click
        Dim calendario As New CoreBase.frmInput
        Dim monto As Decimal = 0
        Try
            calendario.Top = Me.PTent.getcurPoint.Y
            calendario.Left = Me.PTent.getcurPoint.X
            calendario.lblMonto.Text = "Prestado"
            calendario.ShowDialog()
            If calendario.operacioCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            If Decimal.TryParse(calendario.txtMonto.Text, monto) Then
                Me.downloadPrestamos(monto, coreTypes.apartaciones.prestado)
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        Finally
            Try
                calendario.destroy()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' frmCalendar is built with the shared PTent.oConfig and the loan manager's current time. The
    ''' outcome is read back from that oConfig (selectedaDate, selectedDate), not from properties of
    ''' the dialog.
    ''' </summary>
    Private Sub MesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles MesToolStripMenuItem1.Click
        Dim calendario As CoreBase.frmCalendar = Nothing
        Try
            calendario = New CoreBase.frmCalendar(Me.PTent.oConfig, Me.PTent.oLoans.currentTime)
            calendario.Top = Me.PTent.getcurPoint.Y
            calendario.Left = Me.PTent.getcurPoint.X
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")

                Exit Sub
            End If
            ' The download runs only when oConfig reports a selected date. Closing without
            ' choosing a date but without cancelling loads nothing and shows no message.
            If Me.PTent.oConfig.selectedaDate Then
                Me.downloadPrestamos(Me.PTent.oConfig.selectedDate, coreTypes.apartaciones.mesDePago)
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        Finally
            Try
                ' calendario starts as Nothing and is assigned inside Try, so the check covers a
                ' constructor that throws. Calendars are released with Dispose, while frmInput
                ' dialogs use destroy.
                If calendario IsNot Nothing Then calendario.Dispose()

            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Integer year prompt filtering by payment year (añoDePago). Text such as "2x" fails to parse
    ''' and is ignored without a message.
    ''' </summary>
    Private Sub AñoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñoToolStripMenuItem.Click
        Dim calendario As New CoreBase.frmInput
        Dim monto As Integer = 0
        Try
            calendario.Top = Me.PTent.getcurPoint.Y
            calendario.Left = Me.PTent.getcurPoint.X
            calendario.lblMonto.Text = "Año"
            calendario.ShowDialog()
            If calendario.operacioCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            If Integer.TryParse(calendario.txtMonto.Text, monto) Then
                Me.downloadPrestamos(monto, coreTypes.apartaciones.añoDePago)
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        Finally
            Try
                calendario.destroy()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Integer term prompt filtering with terminoDePago. Non-numeric text loads nothing.
    ''' </summary>
    Private Sub TérminoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles TérminoToolStripMenuItem1.Click
        Dim calendario As New CoreBase.frmInput
        Dim termino As Integer = 0
        Try
            calendario.Top = Me.PTent.getcurPoint.Y
            calendario.Left = Me.PTent.getcurPoint.X
            calendario.lblMonto.Text = "Término"
            calendario.ShowDialog()
            If calendario.operacioCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            If Integer.TryParse(calendario.txtMonto.Text, termino) Then
                Me.downloadPrestamos(termino, coreTypes.apartaciones.terminoDePago)
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        Finally
            Try
                calendario.destroy()
            Catch

            End Try
        End Try
    End Sub

#End Region

#Region "menu principal"

    ''' <summary>
    ''' Handles both Click and DropDown on the same item. It only sets reasignarMenuClicked and
    ''' loads no loans itself.
    ''' </summary>
    Private Sub ReasignarToolStrip_Click(sender As Object, e As EventArgs) Handles ReasignarToolStrip.Click, ReasignarToolStrip.DropDown
        Try
            Me.reasignarMenuClicked = True
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    Private Sub EnTérminoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnTérminoToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(Nothing, coreTypes.apartaciones.enTérmino)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows, without applying it, the largest late-fee discount the focused loan qualifies for.
    ''' The current user's role from PTent.oConfig is passed to descuentosEnMoras.
    ''' </summary>
    Private Sub CalcularDesuentoDeMorasToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim prestamo As prestamosDS.spPrestamosRow = Nothing
        Dim descuento As loanBase.loanManager.DescuentosMoratorios = Nothing
        Try
            prestamo = Me.curPrestamosTable.FindByPrestamoID(Me.ListPrestamos.FocusedItem.Text)
            descuento = Me.PTent.oLoans.descuentosEnMoras(prestamo, Me.PTent.oConfig.curEmpleadoCargo)
            ' Formatting uses Me.oConfig.decimalPlaces, a different config reference from
            ' PTent.oConfig used above. With 2 places, a maximum of 250 shows as 250.00 in the
            ' current culture's currency format. If the lookup returns Nothing, reading PrestamoID
            ' throws and the Catch logs it.
            Me.lblstatus.Text = "El Préstamo " & prestamo.PrestamoID & " califica para un descuento moratorio no mayor de " & FormatCurrency(descuento.descuentoMoratorioMaximo, Me.oConfig.decimalPlaces)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as DescontarMoras, but passes False to descontarMoras instead of True.
    ''' </summary>
    Private Sub DescuentosMoratorioExcesivoToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            Me.PTent.descontarMoras(Me.curPrestamosTable.FindByPrestamoID(Me.ListPrestamos.FocusedItem.Text), False)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The office is parsed as Short, so input outside -32768 to 32767 fails. For example, "40000"
    ''' loads nothing. Compare the balance handler at the end, which passes the raw text.
    ''' </summary>
    Private Sub SucursalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SucursalToolStripMenuItem.Click
        Dim calendario As New CoreBase.frmInput
        Dim oficina As Short = 0
        Try
            calendario.Top = Me.PTent.getcurPoint.Y
            calendario.Left = Me.PTent.getcurPoint.X
            calendario.lblMonto.Text = "Sucursal"
            calendario.ShowDialog()
            If calendario.operacioCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            If Short.TryParse(calendario.txtMonto.Text, oficina) Then
                Me.downloadPrestamos(oficina, coreTypes.apartaciones.oficina)
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        Finally
            Try
                calendario.destroy()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same single-calendar flow as the month handler above, but the filter kind is mesVencido.
    ''' </summary>
    Private Sub MesToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles MesToolStripMenuItem2.Click
        Dim calendario As CoreBase.frmCalendar = Nothing
        Try
            calendario = New CoreBase.frmCalendar(Me.PTent.oConfig, Me.PTent.oLoans.currentTime)
            calendario.Top = Me.PTent.getcurPoint.Y
            calendario.Left = Me.PTent.getcurPoint.X
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")

                Exit Sub
            End If
            If Me.PTent.oConfig.selectedaDate Then
                Me.downloadPrestamos(Me.PTent.oConfig.selectedDate, coreTypes.apartaciones.mesVencido)
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        Finally
            Try
                If calendario IsNot Nothing Then calendario.Dispose()

            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Year prompt, like the payment-year handler, but the filter kind is AñoVencido.
    ''' </summary>
    Private Sub AñoToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles AñoToolStripMenuItem2.Click
        Dim oInput As New CoreBase.frmInput
        Dim monto As Integer = 0
        Try
            oInput.Top = Me.PTent.getcurPoint.Y
            oInput.Left = Me.PTent.getcurPoint.X
            oInput.lblMonto.Text = "Año"
            oInput.ShowDialog()
            If oInput.operacioCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            If Integer.TryParse(oInput.txtMonto.Text, monto) Then
                Me.downloadPrestamos(monto, coreTypes.apartaciones.AñoVencido)
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        Finally
            Try
                oInput.destroy()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' No dialog here; apartarMonto receives the montoPrestado kind and handles everything from
    ''' there.
    ''' </summary>
    Private Sub PrestadoToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles PrestadoToolStripMenuItem2.Click
        Try
            Me.apartarMonto(coreTypes.apartaciones.montoPrestado)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Approval-date range. One frmCalendar is shown twice, for "Desde" and then "Hasta", and each
    ''' result is copied from oConfig after its own ShowDialog. If no date is chosen the first time,
    ''' desde stays at the default Date value (Nothing). The final download depends only on the flag
    ''' left by the second dialog.
    ''' </summary>
    Private Sub FechaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FechaToolStripMenuItem.Click
        Dim calendario As CoreBase.frmCalendar = Nothing
        Try
            calendario = New CoreBase.frmCalendar(Me.PTent.oConfig, Me.PTent.oLoans.currentTime)
            Dim desde As Date = Nothing
            Dim hasta As Date = Nothing
            calendario.Top = Me.PTent.getcurPoint.Y
            calendario.Left = Me.PTent.getcurPoint.X

            ' The caption reaches the dialog through the shared oConfig, so it must be set before
            ' each ShowDialog.
            Me.PTent.oConfig.calendarTopText = "Desde "
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")

                Exit Sub
            End If
            If Me.PTent.oConfig.selectedaDate Then
                desde = Me.PTent.oConfig.selectedDate
            End If

            Me.PTent.oConfig.calendarTopText = "Hasta "
            ' setHasta marks the second showing as the end of the range.
            calendario.setHasta = True
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")

                Exit Sub
            End If
            If Me.PTent.oConfig.selectedaDate Then
                hasta = Me.PTent.oConfig.selectedDate
            End If

            ' Clearing the shared caption keeps later calendars from opening with a leftover
            ' "Hasta " prefix.
            Me.PTent.oConfig.calendarTopText = ""
            If Me.PTent.oConfig.selectedaDate Then
                Me.downloadPrestamos(desde, coreTypes.apartaciones.fechaDeAprobación, hasta)
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        Finally
            Try
                If calendario IsNot Nothing Then calendario.Dispose()

            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same two-step range as the approval-date handler, with the fechaDeDesembolso filter kind.
    ''' </summary>
    Private Sub FechaToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles FechaToolStripMenuItem1.Click
        Dim calendario As CoreBase.frmCalendar = Nothing
        Try
            calendario = New CoreBase.frmCalendar(Me.PTent.oConfig, Me.PTent.oLoans.currentTime)
            Dim desde As Date = Nothing
            Dim hasta As Date = Nothing
            calendario.Top = Me.PTent.getcurPoint.Y
            calendario.Left = Me.PTent.getcurPoint.X

            Me.PTent.oConfig.calendarTopText = "Desde "
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")

                Exit Sub
            End If
            If Me.PTent.oConfig.selectedaDate Then
                desde = Me.PTent.oConfig.selectedDate
            End If

            Me.PTent.oConfig.calendarTopText = "Hasta "
            calendario.setHasta = True
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")

                Exit Sub
            End If
            If Me.PTent.oConfig.selectedaDate Then
                hasta = Me.PTent.oConfig.selectedDate
            End If

            Me.PTent.oConfig.calendarTopText = ""
            If Me.PTent.oConfig.selectedaDate Then
                Me.downloadPrestamos(desde, coreTypes.apartaciones.fechaDeDesembolso, hasta)
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        Finally
            Try
                If calendario IsNot Nothing Then calendario.Dispose()

            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same two-step range, with the fechaDeCancelación filter kind.
    ''' </summary>
    Private Sub FechaActivosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FechaActivosToolStripMenuItem.Click
        Dim calendario As CoreBase.frmCalendar = Nothing
        Try
            calendario = New CoreBase.frmCalendar(Me.PTent.oConfig, Me.PTent.oLoans.currentTime)
            Dim desde As Date = Nothing
            Dim hasta As Date = Nothing
            calendario.Top = Me.PTent.getcurPoint.Y
            calendario.Left = Me.PTent.getcurPoint.X

            Me.PTent.oConfig.calendarTopText = "Desde "
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")

                Exit Sub
            End If
            If Me.PTent.oConfig.selectedaDate Then
                desde = Me.PTent.oConfig.selectedDate
            End If

            Me.PTent.oConfig.calendarTopText = "Hasta "
            calendario.setHasta = True
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                Debug.debugg.handleMessage("La operación ha sido cancelada")

                Exit Sub
            End If
            If Me.PTent.oConfig.selectedaDate Then
                hasta = Me.PTent.oConfig.selectedDate
            End If

            Me.PTent.oConfig.calendarTopText = ""
            If Me.PTent.oConfig.selectedaDate Then
                Me.downloadPrestamos(desde, coreTypes.apartaciones.fechaDeCancelación, hasta)
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        Finally
            Try
                If calendario IsNot Nothing Then calendario.Dispose()

            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' From here on, the Catch passes Config.curConf.displayMessages as a second argument to
    ''' debugLog, unlike the handlers above.
    ''' </summary>
    Private Sub PendientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PendientesToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(Nothing, coreTypes.apartaciones.pendientes)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub

    Private Sub ConfirmadasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConfirmadasToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(Nothing, coreTypes.apartaciones.confirmados)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub

    Private Sub AnuladasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnuladasToolStripMenuItem.Click
        Try
            Me.downloadPrestamos(Nothing, coreTypes.apartaciones.anulados)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' This is the only handler that also stores the filter kind in Me.apartaciones before
    ''' downloading.
    ''' </summary>
    Private Sub EnLegalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnLegalToolStripMenuItem.Click
        Try
            Me.apartaciones = coreTypes.apartaciones.enLegal
            Me.downloadPrestamos(Nothing, coreTypes.apartaciones.enLegal)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' balanceCorriente(False) gives the current balance; the next handler passes True for the
    ''' late-fee (moratorio) balance.
    ''' </summary>
    Private Sub BalanceCorrienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BalanceCorrienteToolStripMenuItem.Click
        Try
            Me.PTent.balanceCorriente(False)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    Private Sub BalanceMoratorioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BalanceMoratorioToolStripMenuItem.Click
        Try
            Me.PTent.balanceCorriente(True)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Access is checked in order. A user authorized for verBalanceMoratorioUno is asked for an
    ''' office. A branch manager gets their own OficinaID from the employee row without a prompt.
    ''' Anyone else gets a message and the method exits. The office is passed as unparsed text, so
    ''' in the first branch whatever was typed goes through as-is.
    ''' </summary>
    Private Sub MoratorioCorrienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SucursalMoratorioCorrienteToolStripMenuItem.Click
        Dim calendario As New CoreBase.frmInput
        Dim oficina As String = Nothing
        Try
            If Me.PTent.oLoans.estaAutorizado(coreTypes.Funciones.verBalanceMoratorioUno, Me.PTent.oConfig.curEmpleadoCargo) Then
                calendario.Top = Me.PTent.getcurPoint.Y
                calendario.Left = Me.PTent.getcurPoint.X
                calendario.lblMonto.Text = "Sucursal"
                calendario.ShowDialog()
                If calendario.operacioCancelada Then
                    Debug.debugg.handleMessage("La operación ha sido cancelada.")

                    Exit Sub
                End If
                oficina = calendario.txtMonto.Text
            ElseIf Me.PTent.oConfig.curEmpleadoCargo = coreTypes.RecursoRol.gerente_de_sucursal Then
                oficina = Me.PTent.oLoans.retrieveEmpleadoRow(Me.PTent.oConfig.curEmpleadoID).OficinaID
            Else
                Debug.debugg.handleMessage("No está autorizado para utilizar esta función")
                Exit Sub
            End If
            Me.PTent.balanceCorriente(True, oficina)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        Finally
            Try
                ' The dialog is created up front, so it is destroyed here even when the
                ' branch-manager or unauthorized path never showed it.
                calendario.destroy()
            Catch

            End Try
        End Try
    End Sub

#End Region

#End Region

#End Region

End Class
