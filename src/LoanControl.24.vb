Imports System.Windows.Forms
Imports CoreBase
Imports CoreDB
Imports Config
Imports Debug
Imports loanBase
Imports coreTypes

Partial Public Class LoanControl : Inherits coreCredits

    ''' <summary>
    ''' Approves and disburses in one step. The focused loan is moved to Desembolsado whatever
    ''' its current Estado. The order of steps is: save the row, create installments, process
    ''' insurance, post the journal entry, send email, record notes, then debit the bank
    ''' account.
    ''' </summary>
    Private Sub AprobarYDesembolsarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AprobarYDesembolsarToolStripMenuItem.Click
        Dim modoDeDesembolso As fechaDeDesembolsos = 0
        Try
            PTent.oPlanControl.checkMaxLoans()

            ' If there is no focused item, or no row has this ID, the next line that uses the
            ' row throws. The Catch then ends the handler before anything is saved.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            ' CByte needs the stored parameter to be 0 to 255; any other value throws and the
            ' Catch ends the handler. A value matching neither Case leaves Fecha and
            ' FechaInicioDeIncurrimiento as they were loaded.
            modoDeDesembolso = CByte(PTent.oLoans.downloadParametro(Parametros.FechaDeDesembolsos, modoDeDesembolso))

            Select Case modoDeDesembolso
                Case fechaDeDesembolsos.FechaOperacion
                    curPrestamoRow.FechaInicioDeIncurrimiento = PTent.oLoans.currentDate
                    curPrestamoRow.Fecha = PTent.oLoans.currentDate
                Case fechaDeDesembolsos.FechaActual
                    Dim curDay As Date = PTent.oLoans.currentDate.Date
                    Using oForm As New frmCalendar(PTent.oConfig, PTent.oLoans.currentTime)
                    oForm.Top = PTent.getcurPoint.Y
                    oForm.Left = PTent.getcurPoint.X
                    oForm.ShowDialog()

                    ' Cancelling leaves the whole handler before any row is changed, so
                    ' nothing is saved and no debit is made.
                    If oForm.operacionCancelada Then
                        debugg.handleMessage("La operación ha sido cancelada")
                        Exit Sub
                    ElseIf PTent.oConfig.selectedaDate Then
                        curDay = PTent.oConfig.selectedDate
                    End If
                    End Using
                    ' FechaInicioDeIncurrimiento takes the same value, so insurance
                    ' installments start from the disbursement date.
                    curPrestamoRow.Fecha = curConf.startDate(curDay)
                    curPrestamoRow.FechaInicioDeIncurrimiento = curPrestamoRow.Fecha
            End Select

            curPrestamoRow.Estado = estadoDePrestamo.Desembolsado
            curPrestamoRow.Etapa = aprobacionEtapas.Completada
            curPrestamoRow.EstadoModificado = PTent.oLoans.currentDate

            ' From this Update on, each step writes on its own. If a later step throws, the
            ' Catch below logs it and leaves the loan saved as Desembolsado without any bank
            ' debit.
            PTent.oLoans.spPrestamosTA.Update(curPrestamoRow)

            'checking insurance
            PTent.oLoans.createCuotas(curPrestamoRow, True)

            If PTent.oLoans.spSegurosTA.spSegurosPrestamoIDCount(curPrestamoRow.PrestamoID) > 0 Then
                ' The row is cleared before the query so that, if the query throws,
                ' spSegurosRow is left Nothing rather than still holding another loan's
                ' insurance row. Only the first insurance row is processed; the count check
                ' above keeps index 0 from failing when the loan has no insurance.
                PTent.oLoans.spSegurosRow = Nothing : PTent.oLoans.spSegurosRow = PTent.oLoans.spSegurosTA.spSegurosPrestamoID(curPrestamoRow.PrestamoID)(0)
                PTent.oLoans.ProcesarCuotasDeSeguros(PTent.oLoans.spSegurosRow, curPrestamoRow.FechaInicioDeIncurrimiento, True, 1, curPrestamoRow.excluirDiasFestivos)
            End If

            PTent.oLoans.RegistrarEntradaDeDiarioDeDesembolsoDePRestamo(curPrestamoRow, False)

            ' This status sentence also opens the email and the follow-up note, so changing
            ' its wording changes both.
            PTent.statusText.Text = "El Préstamo " & curPrestamoRow.PrestamoID & " ha sido aprobado y desembolsado."
            '----------------------------------------------------------------------------------------
            'Intentar notificar tanto al oficial como al director
            '----------------------------------------------------------------------------------------
            Dim emailText As String = Nothing
            emailText = "Saludos,<br><br>" & PTent.statusText.Text & "<br><br>Detalles: <br><br>"
            emailText += curConf.curConsumidor & ": " & PTent.oLoans.spClientesTA.spClienteNombreCompletoPrestamoID(curPrestamoRow.PrestamoID) & "<br>"
            emailText += "Monto: " & FormatCurrency(curPrestamoRow.MontoAprobado) & "<br>"
            emailText += "Cuotas: " & curPrestamoRow.CantidadDeCuotas & "<br>"
            ' Uses this control's own oConfig field, not PTent.oConfig.
            emailText += "Interés: " & oConfig.smoothDecimals(curPrestamoRow.Interes) & "% Mensual" & "<br>"
            emailText += "Monto Por Pagos: " & FormatCurrency(curPrestamoRow.MontoPorPagos) & "<br>"

            ' The director is emailed first, then the issuing officer. The 250 ms pause runs
            ' on the UI thread and freezes the control for that time.
            PTent.oLoans.emailEmpleado(curPrestamoRow.DirectorID, emailText, "Préstamo Aprobado y Desembolsado")
            Threading.Thread.Sleep(250)
            PTent.oLoans.emailEmpleado(curPrestamoRow.EmitidoPorEID, emailText, "Préstamo Aprobado y Desembolsado")
            '----------------------------------------------------------------------------------------

            Dim oForm2 As New frmAnotaciones
            oForm2.notasMode(curPrestamoRow.PrestamoID, curPrestamoRow.ClienteID, PTent.oConfig.curEmpleadoID, tipoDeSeguimientos.Prestamo, PTent)
            ' Only the <br> tags are turned into line breaks for the prefilled note text.
            oForm2.txtNotas.Text = emailText.Replace("<br>", vbNewLine)
            oForm2.ShowDialog()

            ' Runs only after the modal notes dialog is closed.
            removeFromPrestamoList(curPrestamoRow)

        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
            Exit Sub
        End Try

        ' -5 is a placeholder. Any configured value of zero or less counts as no bank account,
        ' so only the message is shown and nothing is debited.
        Dim codigoCuenta As Integer = -5
        Dim debitarCuenta As Boolean = True
        ' Kept in a separate Try so a debit failure is only logged, as displayMessages allows,
        ' and does not undo the disbursement already saved.
        Try
            debitarCuenta = CBool(PTent.oLoans.downloadParametro(Parametros.DebitarCuentaAlEmitirPréstamo, debitarCuenta))

            If debitarCuenta Then
                codigoCuenta = CInt(PTent.oLoans.downloadParametro(Parametros.codigoCuentaBanco, codigoCuenta))
                If codigoCuenta > 0 Then
                    ' Debits MontoAprobado in the loan's currency, dated on the disbursement
                    ' date and recorded under the current employee.
                    PTent.oLoans.cargarTransaccion(codigoCuenta, curPrestamoRow.MontoAprobado, PTent.oConfig.curEmpleadoID, curPrestamoRow.Fecha, curPrestamoRow.Moneda)
                Else
                    debugg.handleMessage("Debe programar una cuenta para registrar los cobros en la contabilidad.")
                End If
            End If

        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Disburses only a loan whose Estado is Aprobado. Any other state shows a status message
    ''' and exits, which also skips the bank debit.
    ''' </summary>
    Private Sub DesembolsarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DesembolsarToolStripMenuItem.Click
        Dim modoDeDesembolso As fechaDeDesembolsos = 0
        Try
            PTent.oPlanControl.checkMaxLoans()

            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            modoDeDesembolso = CByte(PTent.oLoans.downloadParametro(Parametros.FechaDeDesembolsos, modoDeDesembolso))

            If curPrestamoRow.Estado = estadoDePrestamo.Aprobado Then

                Select Case modoDeDesembolso
                    Case fechaDeDesembolsos.FechaOperacion
                        curPrestamoRow.FechaInicioDeIncurrimiento = PTent.oLoans.currentDate
                        curPrestamoRow.Fecha = PTent.oLoans.currentDate
                    Case fechaDeDesembolsos.FechaActual
                        Dim curDay As Date = PTent.oLoans.currentDate.Date
                        Using oForm As New frmCalendar(PTent.oConfig, PTent.oLoans.currentTime)
                        oForm.Top = PTent.getcurPoint.Y
                        oForm.Left = PTent.getcurPoint.X
                        oForm.ShowDialog()

                        If oForm.operacionCancelada Then
                            debugg.handleMessage("La operación ha sido cancelada")
                            Exit Sub
                        ElseIf PTent.oConfig.selectedaDate Then
                            curDay = PTent.oConfig.selectedDate
                        End If
                        End Using
                        curPrestamoRow.Fecha = curConf.startDate(curDay)
                        curPrestamoRow.FechaInicioDeIncurrimiento = curPrestamoRow.Fecha
                End Select

                curPrestamoRow.Estado = estadoDePrestamo.Desembolsado
                curPrestamoRow.Etapa = aprobacionEtapas.Completada
                ' Here the state change is dated on the chosen disbursement date, not on
                ' currentDate as in the combined approve-and-disburse handler.
                curPrestamoRow.EstadoModificado = curPrestamoRow.Fecha

                PTent.oLoans.spPrestamosTA.Update(curPrestamoRow)


                PTent.oLoans.createCuotas(curPrestamoRow, True)

                If PTent.oLoans.spSegurosTA.spSegurosPrestamoIDCount(curPrestamoRow.PrestamoID) > 0 Then
                    ' Same rule as in the combined handler: clearing first keeps an earlier
                    ' loan's row from surviving a failed query, and only the first insurance
                    ' row is used.
                    PTent.oLoans.spSegurosRow = Nothing : PTent.oLoans.spSegurosRow = PTent.oLoans.spSegurosTA.spSegurosPrestamoID(curPrestamoRow.PrestamoID)(0)
                    PTent.oLoans.ProcesarCuotasDeSeguros(PTent.oLoans.spSegurosRow, curPrestamoRow.FechaInicioDeIncurrimiento, True, 1, curPrestamoRow.excluirDiasFestivos)
                End If

                PTent.statusText.Text = "El Préstamo " & curPrestamoRow.PrestamoID & " ha sido desembolsado."
                PTent.oLoans.RegistrarEntradaDeDiarioDeDesembolsoDePRestamo(curPrestamoRow, False)
                '----------------------------------------------------------------------------------------
                'Intentar notificar tanto al oficial como al director
                '----------------------------------------------------------------------------------------
                Dim emailText As String = Nothing
                emailText = "Saludos,<br><br>" & PTent.statusText.Text & "<br><br>Detalles: <br><br>"
                emailText += curConf.curConsumidor & ": " & PTent.oLoans.spClientesTA.spClienteNombreCompletoPrestamoID(curPrestamoRow.PrestamoID) & "<br>"
                emailText += "Monto: " & FormatCurrency(curPrestamoRow.MontoAprobado) & "<br>"
                emailText += "Cuotas: " & curPrestamoRow.CantidadDeCuotas & "<br>"
                emailText += "Interés: " & oConfig.smoothDecimals(curPrestamoRow.Interes) & "% Mensual" & "<br>"
                emailText += "Monto Por Pagos: " & FormatCurrency(curPrestamoRow.MontoPorPagos) & "<br>"

                PTent.oLoans.emailEmpleado(curPrestamoRow.DirectorID, emailText, "Préstamo Desembolsado")
                Threading.Thread.Sleep(250)
                PTent.oLoans.emailEmpleado(curPrestamoRow.EmitidoPorEID, emailText, "Préstamo Desembolsado")
                '----------------------------------------------------------------------------------------

                Dim oForm2 As New frmAnotaciones
                oForm2.notasMode(curPrestamoRow.PrestamoID, curPrestamoRow.ClienteID, PTent.oConfig.curEmpleadoID, tipoDeSeguimientos.Prestamo, PTent)
                oForm2.txtNotas.Text = emailText.Replace("<br>", vbNewLine)
                oForm2.ShowDialog()

            Else
                PTent.statusText.Text = "El Préstamo " & curPrestamoRow.PrestamoID & " No ha sido aprobado todavía."
                ' Leaving here also skips the debit Try below.
                Exit Sub
            End If

        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
            Exit Sub
        End Try

        Dim codigoCuenta As Integer = -5
        Dim debitarCuenta As Boolean = True
        Try
            debitarCuenta = CBool(PTent.oLoans.downloadParametro(Parametros.DebitarCuentaAlEmitirPréstamo, debitarCuenta))

            If debitarCuenta Then
                codigoCuenta = CInt(PTent.oLoans.downloadParametro(Parametros.codigoCuentaBanco, codigoCuenta))
                If codigoCuenta > 0 Then
                    PTent.oLoans.cargarTransaccion(codigoCuenta, curPrestamoRow.MontoAprobado, PTent.oConfig.curEmpleadoID, curPrestamoRow.Fecha, curPrestamoRow.Moneda)
                Else
                    debugg.handleMessage("Debe programar una cuenta para registrar los cobros en la contabilidad.")
                End If
            End If

        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Declines the focused loan with no state check and sets the stage back to None. Only the
    ''' loan's EmpleadoID is emailed, and the item stays in the list.
    ''' </summary>
    Private Sub DeclinarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeclinarToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            curPrestamoRow.Estado = estadoDePrestamo.Declinado
            curPrestamoRow.Etapa = aprobacionEtapas.None
            curPrestamoRow.EstadoModificado = PTent.oLoans.currentDate

            PTent.oLoans.spPrestamosTA.Update(curPrestamoRow)

            PTent.statusText.Text = "El préstamo " & curPrestamoRow.PrestamoID & " ha sido declinado."

            Dim emailText As String = Nothing
            emailText = "Saludos,<br><br>" & PTent.statusText.Text & "<br><br>Detalles de Aprobación: <br><br>"
            emailText += curConf.curConsumidor & ": " & PTent.oLoans.spClientesTA.spClienteNombreCompletoPrestamoID(curPrestamoRow.PrestamoID) & "<br>"
            emailText += "Monto: " & FormatCurrency(curPrestamoRow.MontoAprobado) & "<br>"
            emailText += "Cuotas: " & curPrestamoRow.CantidadDeCuotas & "<br>"
            emailText += "Interés: " & oConfig.smoothDecimals(curPrestamoRow.Interes) & "% Mensual" & "<br>"
            emailText += "Monto Por Pagos: " & FormatCurrency(curPrestamoRow.MontoPorPagos) & "<br>"

            PTent.oLoans.emailEmpleado(curPrestamoRow.EmpleadoID, emailText, "Préstamo Declinado")

            Dim oForm As New frmAnotaciones
            oForm.notasMode(curPrestamoRow.PrestamoID, curPrestamoRow.ClienteID, PTent.oConfig.curEmpleadoID, tipoDeSeguimientos.Prestamo, PTent)
            oForm.txtNotas.Text = emailText.Replace("<br>", vbNewLine)
            oForm.ShowDialog()


        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub
    Private Sub DeclinadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeclinadosToolStripMenuItem.Click
        Try
            ' Lists declined loans with apartaciones.Ninguna.
            prestamosEstatus(estadoDePrestamo.Declinado, apartaciones.Ninguna)

        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' All failure paths show the same message: a null PrestamoGID, one that does not read as a
    ''' whole number, or a zero client count. For example, "42" loads loans for 42, while "" or
    ''' "4a" gives the message.
    ''' </summary>
    Private Sub MostrarPréstamosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MostrarPréstamosToolStripMenuItem.Click
        Dim lastPrestamo As prestamosDS.spPrestamosRow = Nothing
        Dim lastIDPrestamo As Integer = 0
        Try
            ' The focus and single-selection checks run before FindByPrestamoID, so that
            ' lookup never sees a missing item.
            If ListPrestamos.FocusedItem Is Nothing Then
                debugg.handleMessage("Debe seleccionar un Préstamo.")
                Exit Sub
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para agregar copia de documento.")
                Exit Sub
            End If

            lastPrestamo = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If Not lastPrestamo.IsPrestamoGIDNull Then
                ' Same rule as the other view handlers: PrestamoGID must be non-null, read as
                ' an Integer, and have a client count above zero.
                If Integer.TryParse(lastPrestamo.PrestamoGID, lastIDPrestamo) Then
                    If PTent.oLoans.spClienteIDCount(lastIDPrestamo) > 0 Then
                        downloadPrestamos(lastIDPrestamo, apartaciones.Cliente, 0, True)
                    Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                        Exit Sub
                    End If
                Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                    Exit Sub
                End If
            Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                Exit Sub
            End If

        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub

    Private Sub MásInformaciónToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MásInformaciónToolStripMenuItem2.Click
        Dim lastPrestamo As prestamosDS.spPrestamosRow = Nothing
        Dim lastIDPrestamo As Integer = 0
        Try
            If ListPrestamos.FocusedItem Is Nothing Then
                debugg.handleMessage("Debe seleccionar un Préstamo.")
                Exit Sub
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para agregar copia de documento.")
                Exit Sub
            End If

            lastPrestamo = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If Not lastPrestamo.IsPrestamoGIDNull Then
                ' The parsed PrestamoGID is passed on as a client ID to switch the main form's
                ' view.
                If Integer.TryParse(lastPrestamo.PrestamoGID, lastIDPrestamo) Then
                    If PTent.oLoans.spClienteIDCount(lastIDPrestamo) > 0 Then
                        PTent.switchToManejarCliente(lastIDPrestamo)
                    Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                        Exit Sub
                    End If
                Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                    Exit Sub
                End If
            Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                Exit Sub
            End If

        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub

    Private Sub MostrarGarantíasToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MostrarGarantíasToolStripMenuItem2.Click
        Dim garantias As frmGarantia = Nothing
        Dim lastIDPrestamo As Integer = 0
        Try
            If ListPrestamos.FocusedItem Is Nothing Then
                debugg.handleMessage("Debe seleccionar un Préstamo.")
                Exit Sub
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para agregar copia de documento.")
                Exit Sub
            End If

            ' Unlike the other view handlers, this one overwrites the shared curPrestamoRow.
            ' Later actions therefore see this loan until another row is loaded.
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If Not curPrestamoRow.IsPrestamoGIDNull Then
                If Integer.TryParse(curPrestamoRow.PrestamoGID, lastIDPrestamo) Then
                    If PTent.oLoans.spClienteIDCount(lastIDPrestamo) > 0 Then
                        garantias = New frmGarantia(curPrestamoRow, PTent, tipoDePerfil.Solicitud)
                        garantias.Owner = PTent
                        garantias.ShowDialog()
                    Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                        Exit Sub
                    End If
                Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                    Exit Sub
                End If
            Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                Exit Sub
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        Finally
            ' garantias is still Nothing on every early exit. This inner Try absorbs the
            ' failure of destroy in that case.
            Try
                garantias.destroy()
            Catch ex As Exception

            End Try
        End Try

    End Sub
    Private Sub VerImágenesDeGarantíasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerImágenesDeGarantíasToolStripMenuItem.Click
        Dim lastPrestamo As prestamosDS.spPrestamosRow = Nothing
        Dim lastIDPrestamo As Integer = 0
        Try
            If ListPrestamos.FocusedItem Is Nothing Then
                debugg.handleMessage("Debe seleccionar un Préstamo.")
                Exit Sub
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para agregar copia de documento.")
                Exit Sub
            End If

            lastPrestamo = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If Not lastPrestamo.IsPrestamoGIDNull Then
                If Integer.TryParse(lastPrestamo.PrestamoGID, lastIDPrestamo) Then
                    If PTent.oLoans.spClienteIDCount(lastIDPrestamo) > 0 Then
                        ' Downloads the stored copies into a folder named after the client
                        ' with "\Garantías" appended.
                        PTent.oLoans.descargarDigitalCopia(lastIDPrestamo, PTent.oLoans.spClientesTA.spClienteRetrieveNombre(lastIDPrestamo) & "\Garantías")
                    Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                        Exit Sub
                    End If
                Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                    Exit Sub
                End If
            Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                Exit Sub
            End If

        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub

    Private Sub VerDocumentosDeGarantíasToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerDocumentosDeGarantíasToolStripMenuItem2.Click
        Dim lastPrestamo As prestamosDS.spPrestamosRow = Nothing
        Dim lastIDPrestamo As Integer = 0
        Try
            If ListPrestamos.FocusedItem Is Nothing Then
                debugg.handleMessage("Debe seleccionar un Préstamo.")
                Exit Sub
            ElseIf ListPrestamos.SelectedItems.Count > 1 Then
                debugg.handleMessage("No se puede seleccionar más de un Préstamo para agregar copia de documento.")
                Exit Sub
            End If

            lastPrestamo = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)
            If Not lastPrestamo.IsPrestamoGIDNull Then
                If Integer.TryParse(lastPrestamo.PrestamoGID, lastIDPrestamo) Then
                    If PTent.oLoans.spClienteIDCount(lastIDPrestamo) > 0 Then
                        ' Same download as the images handler, but limited to the
                        ' DigitalPhotoDoc1 file type. The third argument is left at its
                        ' default.
                        PTent.oLoans.descargarDigitalCopia(lastIDPrestamo, PTent.oLoans.spClientesTA.spClienteRetrieveNombre(lastIDPrestamo) & "\Garantías", , coreTypes.DigitalFilesTypes.DigitalPhotoDoc1)
                    Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                        Exit Sub
                    End If
                Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                    Exit Sub
                End If
            Else : debugg.handleMessage("El Préstamo " & ListPrestamos.FocusedItem.Text & " no tiene un segundo Co-Deudor.")
                Exit Sub
            End If

        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub
End Class
