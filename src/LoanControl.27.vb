' Menu, link and button handlers for the loan list and its instalment list. Most handlers resolve
' the focused or selected ListView item to a row of curPrestamosTable through FindByPrestamoID.
' They then hand the work to PTent.oLoans and refresh the view through distributeCuotas,
' readPrestamos or downloadPrestamos. Handlers share state: the curPrestamoRow field is reassigned
' by many of them. The two date-picking handlers read the date a calendar dialog leaves in
' PTent.oConfig (selectedaDate, selectedDate). Several handlers drive PTent.statusProgressBar.
' Most handlers catch exceptions and pass them to Debug.debugLog; a few only show the message, and
' one discards it.
Imports CoreBase
Imports CoreDB
Imports coreTypes
Imports loanBase
Imports coreTech

Imports ProBase

Imports Config

Imports FluentFTP
Imports Documentos
Imports Debug

Partial Public Class LoanControl
    Inherits coreCredits

    ''' <summary>
    ''' Closes the focused loan administratively, without entering payments. The sequence is:
    ''' confirm with the user, capture the current state phrase, and pick a settlement date. Then it
    ''' deactivates pending items, computes the new Estado from the old one, marks the stage as
    ''' Saldado and saves the row. Finally it records an annotation, opens the notes form so the
    ''' user can give a reason, and removes the loan from the list.
    ''' </summary>
    Private Sub CambiarASaldadoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambiarASaldadoToolStripMenuItem.Click
        Dim changeMessage As String = Nothing
        Dim curState As String = Nothing
        Dim afterState As String = Nothing
        Dim anotationPhrase As String = Nothing


        Try

            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            If MsgBox("¿Está seguro que desea cambiar el estado del Préstamo " + curPrestamoRow.PrestamoID + " a saldado sin ingresar más pagos?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If

            ' Captured before any field changes, so the message can show both the before and the
            ' after state.
            curState = curConf.toPhrase([Enum].GetName(GetType(coreTypes.estadoDePrestamo), curPrestamoRow.Estado))

            ' The Using block disposes the calendar even when the cancel branch exits the Sub from
            ' inside it. The calendar is placed at the point PTent reports.
            Using curCalendar As New frmCalendar(PTent.oConfig, PTent.oLoans.currentTime)

            curCalendar.Top = PTent.getcurPoint.Y
            curCalendar.Left = PTent.getcurPoint.X

            ' Set on the same config object the calendar was built with, before the dialog is
            ' shown.
            PTent.oConfig.calendarTopText = "Saldado el "

            curCalendar.ShowDialog()

            ' Cancelling leaves the method before the row is touched, so nothing is deactivated or
            ' saved.
            If curCalendar.operacionCancelada Then
                Debug.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using

            ' If no date was picked, FechaSaldado keeps whatever value the row already had. That
            ' value is what the change message below prints.
            If PTent.oConfig.selectedaDate Then
                curPrestamoRow.FechaSaldado = PTent.oConfig.selectedDate
            End If

            ' Pending items are deactivated first. Then the state is recomputed with
            ' saldadoAdministrativo as the reason, and the row is saved only after all four fields
            ' are set.
            PTent.oLoans.desactivarPendientes(curPrestamoRow.PrestamoID)
            curPrestamoRow.Estado = PTent.oLoans.saldarPrestamoEstado(curPrestamoRow.Estado, enumCCD.saldadoAdministrativo)
            curPrestamoRow.Etapa = etapaDePrestamo.Saldado
            curPrestamoRow.enProid = True

            ' Persists the Estado, Etapa, enProid and optional FechaSaldado changes in a single
            ' update.
            PTent.oLoans.actualizarPrestamo(curPrestamoRow)

            ' Read back from the row after the update, so the phrase reflects what
            ' saldarPrestamoEstado returned.
            afterState = curConf.toPhrase([Enum].GetName(GetType(coreTypes.estadoDePrestamo), curPrestamoRow.Estado))

            changeMessage = "El estado del Préstamo " + curPrestamoRow.PrestamoID + " ha sido cambiado desde " + curState + " a " + afterState + " al día " + curPrestamoRow.FechaSaldado.ToLongDateString

            ' The stored annotation carries the employee's name looked up from curEmpleadoID. The
            ' text given to the notes form below does not.
            anotationPhrase = changeMessage & " por " & PTent.oLoans.spEmpleadosTA.spEmpleadoNombre(PTent.oConfig.curEmpleadoID)

            ' Saved with the loan and client IDs and the current time as a seguimiento entry.
            PTent.oLoans.guardarAnotaciones(anotationPhrase, curPrestamoRow.PrestamoID, 0, curPrestamoRow.ClienteID, PTent.oLoans.currentTime, False, tipoDeSeguimientos.seguimiento, False, Date.MinValue, Nothing, True)


            ' The trailing " debido a " leaves the sentence open, so the user completes it with
            ' the reason in the notes form.
            changeMessage += " debido a "

            Dim curNote As New frmAnotaciones

            curNote.notasMode(curPrestamoRow.PrestamoID, curPrestamoRow.ClienteID, PTent.oConfig.curEmpleadoID, tipoDeSeguimientos.seguimiento, PTent)

            curNote.txtNotas.Text = changeMessage

            curNote.ShowDialog()


            ' Runs once the notes dialog closes, whatever the user did in it. The loan has already
            ' been saved as settled at this point.
            removeFromPrestamoList(curPrestamoRow)


        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Stores the auto-load preference in curConf as soon as the checkbox changes.
    ''' </summary>
    Private Sub chkAutoLoad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoLoad.CheckedChanged
        Try
            curConf.autoCargarPrestamos = chkAutoLoad.Checked
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the loan editor in open mode; editarPrestamo decides which loan.
    ''' </summary>
    Private Sub EditarPréstamoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditarPréstamoToolStripMenuItem.Click
        Try
            editarPrestamo(tipoDeGestion.abrir)
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' In the instalment list, the item text is passed as the instalment identifier and the third
    ''' column holds the PrestamoID. After re-crediting, distributeCuotas redraws that loan's
    ''' instalments.
    ''' </summary>
    Private Sub ReacreditarCuotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReacreditarCuotaToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListCuotas.FocusedItem.SubItems.Item(2).Text)
            PTent.oLoans.reacreditarCuota(ListCuotas.FocusedItem.Text, curPrestamoRow, PTent.oConfig.curEmpleadoID, PTent.statusText.Text)
            distributeCuotas(curPrestamoRow)
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Assigns one loan type to every selected loan. The chosen type is read from
    ''' PTent.oLoans.oLoans.spTiposDePrestamoRow, not from the form. Each loan is updated in the
    ''' database and then in the local row, so the list stays in step without reloading.
    ''' </summary>
    Private Sub CambiarTipoDePréstamoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambiarTipoDePréstamoToolStripMenuItem.Click
        ' Declared as Object, so curPrestamo.text is resolved at run time.
        Dim curPrestamo As Object = Nothing

        Try
            Dim curForm As New frmTipoDePrestamos(PTent, PTent.oLoans.oLoans, True)

            curForm.Owner = PTent
            curForm.ShowDialog()
            curForm.Close()

            ' Closing the dialog without choosing a type leaves every loan unchanged.
            If Not curForm.TipoDePrestamoSeleccionado Then Exit Sub

            ' The progress bar runs from 0 to the number of selected loans, one step per loan.
            ' Finally hides it even if an update throws partway.
            PTent.statusProgressBar.Value = 0
            PTent.statusProgressBar.Maximum = ListPrestamos.SelectedItems.Count
            PTent.statusProgressBar.Visible = True

            For Each curPrestamo In ListPrestamos.SelectedItems
                PTent.oLoans.spPrestamosTA.spUpdatePrestamoTipo(PTent.oLoans.oLoans.spTiposDePrestamoRow.TipoDePrestamoID, curPrestamo.text)
                curPrestamoRow = curPrestamosTable.FindByPrestamoID(curPrestamo.text)
                curPrestamoRow.TipoDePrestamo = PTent.oLoans.oLoans.spTiposDePrestamoRow.TipoDePrestamoID

                PTent.statusProgressBar.Value += 1
            Next
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        Finally
            PTent.statusProgressBar.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Removes the focused loan's active insurances, then redraws its instalments so the removed
    ''' charges disappear from view.
    ''' </summary>
    Private Sub EliminarSegurosActivosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarSegurosActivosToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            PTent.oLoans.eliminarSegurosActivos(curPrestamoRow.PrestamoID)
            distributeCuotas(curPrestamoRow)
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Produces the balance certificate for the focused loan, with PTent passed as the owning
    ''' window.
    ''' </summary>
    Private Sub CertificaciónDeSaldoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CertificaciónDeSaldoToolStripMenuItem.Click
        Try
            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            PTent.oLoans.CertificacionDeSaldo(curPrestamoRow, PTent)
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' After the loan-type editor closes, the types table is reloaded from the stored procedure and
    ''' the type combo box is rebuilt from it.
    ''' </summary>
    Private Sub lnkTipoDePrestamos_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTipoDePrestamos.LinkClicked
        Dim curTipodePrestamos As TipoDePrestamos = Nothing
        Dim curSPrestamoTipo As prestamosDS.spTiposDePrestamosRow = Nothing

        Try
            Dim curForm As Form = New frmTipoDePrestamos(PTent, PTent.oLoans.oLoans, True)


            curForm.Owner = PTent
            curForm.ShowDialog()
            curForm.Close()

            PTent.oLoans.spTiposDePrestamosTable = PTent.oLoans.spTiposDePrestamosTA.spTiposDePrestamos

            ' With no types returned, the combo box is left as it was (not cleared) and no index
            ' is selected.
            If PTent.oLoans.spTiposDePrestamosTable.Count > 0 Then
                curTipodePrestamos = Nothing

                PTent.statusProgressBar.Value = 0
                PTent.statusProgressBar.Visible = True
                PTent.statusProgressBar.Maximum = PTent.oLoans.spTiposDePrestamosTable.Count

                cbxTipoDePrestamo.Items.Clear()

                For Each curSPrestamoTipo In PTent.oLoans.spTiposDePrestamosTable

                    ' Each row is written into the shared spTiposDePrestamoRow before it is
                    ' wrapped. After the loop, that shared row holds the last type in the table.
                    PTent.oLoans.spTiposDePrestamoRow = curSPrestamoTipo

                    curTipodePrestamos = New TipoDePrestamos(PTent.oLoans.spTiposDePrestamoRow)

                    cbxTipoDePrestamo.Items.Add(curTipodePrestamos)


                    PTent.statusProgressBar.Value += 1
                Next


                ' Selects the first type. This is safe here because the loop added at least one
                ' item.
                cbxTipoDePrestamo.SelectedIndex = 0
            End If
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        Finally
            PTent.statusProgressBar.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a loan type and reloads the loan list filtered to that type ID.
    ''' Cancelling leaves the list as is.
    ''' </summary>
    Private Sub tipoDePrestamosBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tipoDePrestamosBtn.Click
        Dim curForm As frmTipoDePrestamos = Nothing

        Try
            curForm = New frmTipoDePrestamos(PTent, PTent.oLoans.oLoans, True)


            curForm.Owner = PTent
            curForm.ShowDialog()
            curForm.Close()

            If Not curForm.TipoDePrestamoSeleccionado Then Exit Sub

            downloadPrestamos(curForm.curTipoDePrestamoID, coreTypes.apartaciones.tipoDePrestamo, 0, True)


        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the formula menu to the flat-front-balance option. Errors are only shown as a
    ''' message, not logged.
    ''' </summary>
    Private Sub InsolutoCapitalIgualInterésDescendienteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsolutoCapitalIgualInterésDescendienteToolStripMenuItem.Click
        Try
            adjustFormulaMenu(coreTypes.Incurrimiento.FN_Flat_Front_Balance, True)
        Catch ex As Exception
            Debug.handleMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles between the new-instalments box and the two guarantee boxes. The link text always
    ''' names the view that the next click will show.
    ''' </summary>
    Private Sub verCuotas()
        Try

            If cuotasNuevasBox.Visible Then
                cuotasNuevasBox.Visible = False
                GarantiaClienteBox.Visible = True
                GarantiaGaranteBox.Visible = True
                lnkSwitchCuotas.Text = "Ver Cuotas"
            Else
                lnkSwitchCuotas.Text = "Ver Garantías"
                cuotasNuevasBox.Visible = True
                GarantiaClienteBox.Visible = False
                GarantiaGaranteBox.Visible = False

            End If
        Catch ex As Exception
            Debug.handleMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Any exception from the toggle is discarded without a message or log.
    ''' </summary>
    Private Sub lnkSwitchCuotas_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSwitchCuotas.LinkClicked
        Try

            verCuotas()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds loan statements for the selected loans as of a chosen date. The date defaults to the
    ''' current date with its time part removed.
    ''' </summary>
    Private Sub EstadoDePréstamosEnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EstadoDePréstamosEnToolStripMenuItem.Click
        Try
            Dim dateSpecified As Date
            Dim estadoPrestamos As prestamosDS.spPrestamosDataTable
            Dim curItem As ListViewItem = Nothing

            ' With nothing selected, only the status bar is updated and no dialog is shown.
            If ListPrestamos.SelectedItems.Count <= 0 Then
                PTent.statusText.Text = "Debe seleccionar por lo menos un Préstamo."
                Exit Sub
            End If

            dateSpecified = PTent.oLoans.currentDate
            dateSpecified = dateSpecified.Date

            Using curCalendar As New frmCalendar(PTent.oConfig, PTent.oLoans.currentTime)

            curCalendar.Top = PTent.getcurPoint.Y
            curCalendar.Left = PTent.getcurPoint.X
            PTent.oConfig.calendarTopText = "Fecha "

            curCalendar.ShowDialog()

            If curCalendar.operacionCancelada Then
                Debug.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using

            ' A date picked in the calendar replaces the default; otherwise the current date is
            ' used.
            If PTent.oConfig.selectedaDate Then dateSpecified = PTent.oConfig.selectedDate
            estadoPrestamos = New prestamosDS.spPrestamosDataTable


            ' The selected rows are copied into a fresh table, so processing works on a copy and
            ' not on curPrestamosTable.
            For Each curItem In ListPrestamos.SelectedItems

                estadoPrestamos.ImportRow(curPrestamosTable.FindByPrestamoID(curItem.Text))

            Next

            ' Yes sends by email with the state2 template; No uses state1 with the email flag off.
            If MsgBox("Enviar por Email", MsgBoxStyle.YesNo, "Estado de Préstamo") = MsgBoxResult.Yes Then
                PTent.oLoans.procesarEstadoDePrestamos(estadoPrestamos, PTent, True, templateFiles.state2, dateSpecified, True)
            Else
                PTent.oLoans.procesarEstadoDePrestamos(estadoPrestamos, PTent, True, templateFiles.state1, dateSpecified, False)
            End If

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the plain statement handler, but Yes uses the state4 template and No uses
    ''' state3, with the breakdown variants.
    ''' </summary>
    Private Sub EstadoDePréstamosYDesgloseEnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EstadoDePréstamosYDesgloseEnToolStripMenuItem.Click
        Try
            Dim dateSpecified As Date
            Dim estadoPrestamos As prestamosDS.spPrestamosDataTable
            Dim curItem As ListViewItem = Nothing

            If ListPrestamos.SelectedItems.Count <= 0 Then
                PTent.statusText.Text = "Debe seleccionar por lo menos un Préstamo."
                Exit Sub
            End If

            dateSpecified = PTent.oLoans.currentDate
            dateSpecified = dateSpecified.Date

            Using curCalendar As New frmCalendar(PTent.oConfig, PTent.oLoans.currentTime)

            curCalendar.Top = PTent.getcurPoint.Y
            curCalendar.Left = PTent.getcurPoint.X
            PTent.oConfig.calendarTopText = "Fecha "

            curCalendar.ShowDialog()

            If curCalendar.operacionCancelada Then
                Debug.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using

            If PTent.oConfig.selectedaDate Then dateSpecified = PTent.oConfig.selectedDate
            estadoPrestamos = New prestamosDS.spPrestamosDataTable


            For Each curItem In ListPrestamos.SelectedItems

                estadoPrestamos.ImportRow(curPrestamosTable.FindByPrestamoID(curItem.Text))

            Next

            If MsgBox("Enviar por Email", MsgBoxStyle.YesNo, "Estado de Préstamo") = MsgBoxResult.Yes Then
                PTent.oLoans.procesarEstadoDePrestamos(estadoPrestamos, PTent, True, templateFiles.state4, dateSpecified, True)
            Else
                PTent.oLoans.procesarEstadoDePrestamos(estadoPrestamos, PTent, True, templateFiles.state3, dateSpecified, False)
            End If

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try

    End Sub


    ''' <summary>
    ''' The five line-amount style handlers pair a stored parameter value with an enum member: 0
    ''' prestadoEnLinea, 1 PrestadoCorrienteVencido, 2 PrestadoVencidoCobrado, 3
    ''' PrestadoVencidoAtrasado90Cobrado, 4 PrestadoVencidoCapital90Costos90Seguros90Cobrado. Each
    ''' handler saves the parameter, sets the field and redraws through readPrestamos.
    ''' </summary>
    Private Sub PrestadoEstimadoCobradoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrestadoEstimadoCobradoToolStripMenuItem.Click
        Try
            PTent.oLoans.changeParametro(Parametros.estilo_de_impotes_en_linea, 0)

            curEstiloDeImporteEnLinea = OpcionesEnLineaDeImportes.prestadoEnLinea

            readPrestamos()

        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub PrestadoCorrienteVencidoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrestadoCorrienteVencidoToolStripMenuItem.Click
        Try
            PTent.oLoans.changeParametro(Parametros.estilo_de_impotes_en_linea, 1)

            curEstiloDeImporteEnLinea = OpcionesEnLineaDeImportes.PrestadoCorrienteVencido

            readPrestamos()
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub PrestadoVencidoCobradoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrestadoVencidoCobradoToolStripMenuItem.Click
        Try
            PTent.oLoans.changeParametro(Parametros.estilo_de_impotes_en_linea, 2)

            curEstiloDeImporteEnLinea = OpcionesEnLineaDeImportes.PrestadoVencidoCobrado

            readPrestamos()
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Positions the style menu 80 pixels below the link's top and 340 pixels left of the mouse.
    ''' For example, a link at Top 100 with the mouse at X 500 opens the menu at (160, 180).
    ''' </summary>
    Private Sub lnkDetallesDeImportes_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDetallesDeImportes.LinkClicked
        Try

            curLocaltion.Y = lnkDetallesDeImportes.Top + 80
            curLocaltion.X = MousePosition.X - 340

            estiloDeImportesContextMenu.Show(Me, curLocaltion)

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub PrestadoVencidoAtrasado90CobradoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrestadoVencidoAtrasado90CobradoToolStripMenuItem.Click
        Try
            PTent.oLoans.changeParametro(Parametros.estilo_de_impotes_en_linea, 3)

            curEstiloDeImporteEnLinea = OpcionesEnLineaDeImportes.PrestadoVencidoAtrasado90Cobrado

            readPrestamos()
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    Private Sub PrestadoVencidoCapital90Costos90Seguros90CobradoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrestadoVencidoCapital90Costos90Seguros90CobradoToolStripMenuItem.Click
        Try
            PTent.oLoans.changeParametro(Parametros.estilo_de_impotes_en_linea, 4)

            curEstiloDeImporteEnLinea = OpcionesEnLineaDeImportes.PrestadoVencidoCapital90Costos90Seguros90Cobrado

            readPrestamos()
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the list filtered to the stage of the focused loan.
    ''' </summary>
    Private Sub EtapaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EtapaToolStripMenuItem.Click
        Try
            downloadPrestamos(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text).Etapa, coreTypes.apartaciones.etapa, 0, True)
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads only loans in the Activo stage.
    ''' </summary>
    Private Sub ActivosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivosToolStripMenuItem.Click
        Try
            downloadPrestamos(etapaDePrestamo.Activo, coreTypes.apartaciones.etapaDePrestamo, 0, True)
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the activos grouping with no filter value, unlike the stage-based handlers around it.
    ''' </summary>
    Private Sub VigentesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VigentesToolStripMenuItem.Click
        Try
            downloadPrestamos(vbNullString, coreTypes.apartaciones.activos, 0, True)
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads only loans in the Inactivo stage.
    ''' </summary>
    Private Sub InactivosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InactivosToolStripMenuItem.Click
        Try
            downloadPrestamos(etapaDePrestamo.Inactivo, coreTypes.apartaciones.etapaDePrestamo, 0, True)
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads only loans in the Saldado stage.
    ''' </summary>
    Private Sub SaldadosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaldadosToolStripMenuItem1.Click
        Try
            downloadPrestamos(etapaDePrestamo.Saldado, coreTypes.apartaciones.etapaDePrestamo, 0, True)
        Catch ex As Exception
            Debug.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Deactivates the selected charge instalments after the user confirms.
    ''' </summary>
    Private Sub DesactivarGastoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DesactivarGastoToolStripMenuItem.Click
        Dim curCuotaItem As ListViewItem = Nothing

        Try
            If MsgBox("Está seguro que desea desactivar las cuotas de gastos/cargos seleccionadas?", MsgBoxStyle.YesNo, "Desactivar Costo") = MsgBoxResult.Yes Then
                For Each curCuotaItem In ListCuotas.SelectedItems
                    ' Only rows whose fourth column reads 6 are deactivated; other selected rows
                    ' are skipped. The text is converted for the numeric comparison.
                    If 6 = curCuotaItem.SubItems(3).Text Then
                        PTent.oLoans.desactivarCosto(curCuotaItem.Text, PTent.oConfig.curEmpleadoID)
                        ' Each matched row sets curPrestamoRow. The redraw after the loop
                        ' therefore uses the loan of the last matched row, or the previously
                        ' current loan if none matched.
                        curPrestamoRow = curPrestamosTable.FindByPrestamoID(curCuotaItem.SubItems(2).Text)
                    End If
                Next
                distributeCuotas(curPrestamoRow)
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the active collections breakdown for the client that owns the focused loan.
    ''' </summary>
    Private Sub ReporteDeCobrosActivosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReporteDeCobrosActivosToolStripMenuItem.Click
        Try

            curPrestamoRow = curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text)

            PTent.oLoans.DesgloseDeCobrosPorCliente(curPrestamoRow.ClienteID, True)

        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

End Class
