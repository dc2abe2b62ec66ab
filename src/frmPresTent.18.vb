' Handles menu and control events for the main loan form. Most report items show a frmCalendar
' dialog to pick a cutoff date or a Desde/Hasta range, then pass the dates to an oLoans report
' method. Import and WhatsApp follow-up start their work on a separate thread. The calendar and
' its caller share state through oConfig: calendarTopText is set before each ShowDialog,
' selectedaDate and selectedDate are read after it, and the text is cleared before the report
' runs. Closing the form kills matching processes and ends the program.
Imports coreTypes.coreEnumerations
Imports coreTypes.presTentType
Imports CoreDB.officialDocs
Imports ProBase.prestamos
Imports CoreBase.coreCredits
Imports CoreDB.corecollateral
Imports coreTypes.coreClassicEnums
Imports coreTypes.coreStandardEnum
Imports Config.curConf
Imports CoreBase.MonedaCobros
Imports CoreDB.coreDataExtension
Imports loanBase.coreLoans
Imports CoreBase
Imports CoreDB
Imports ProBase
Imports DocPortes


Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Private Sub ImportarPréstamoCompletoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportarPréstamoCompletoToolStripMenuItem.Click
        Try

            ' The licence code is compared with two fixed values: one leads to the purchase prompt
            ' and the other enables import. Any other value makes the click do nothing.
            If oPlanControl.checkCurrentLicencia = 6554365585456L Then
                If MsgBox("Las funciones de importación requieren la licencia. ¿Desea comprar una licencia para retirar esta restricción?", MsgBoxStyle.YesNo, "Importar") = MsgBoxResult.Yes Then
                    ' Case Is = compares curPresTentType with one value per product, and that
                    ' picks the purchase page to open. If none matches, nothing is launched.
                    Select Case curPresTentType
                        Case Is = presTenT.Puntual
                            ' Shell starts Explorer with the address as its argument, so the page
                            ' opens outside this process and the form keeps running.
                            Shell("Explorer.exe https://prestamos.example/ComprarPresTentOferta.aspx", vbNormalFocus)
                        Case Is = coreTypes.talteNo.Estandar
                            Shell("Explorer.exe https://prestamos.example/ComprarTalteNoOferta.aspx", vbNormalFocus)
                        Case Is = prestertiva.Estandar
                            Shell("Explorer.exe https://prestamos.example/ComprarPresterativaOferta.aspx", vbNormalFocus)
                    End Select
                End If
            ElseIf oPlanControl.checkCurrentLicencia = 547626865897L Then
                ' The importer is built before the file dialog and gets the loan tables, this form
                ' and the company name. If the dialog is cancelled, it is simply dropped.
                Dim oImport As New loanBase.importarDatos(oLoans.oLoans, Me, nombreEmpresa)
                Dim prestamosExcel As OpenFileDialog = Nothing
                prestamosExcel = New OpenFileDialog()
                prestamosExcel.Multiselect = False
                prestamosExcel.Title = "Procesar datos de Préstamos"
                ' The default extension and filter take both .xls and .xlsx workbooks, and
                ' CheckFileExists makes the dialog reject paths that do not exist.
                prestamosExcel.DefaultExt = "*.xls*"
                prestamosExcel.CheckPathExists = True
                prestamosExcel.CheckFileExists = True
                prestamosExcel.Filter = "Excel|*.xls*|*.xlsx|*.*"
                If prestamosExcel.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' In Visual Basic, comparing a String with Nothing is the same as comparing it
                    ' with the empty string, so this branch runs only when a path was returned.
                    If Not prestamosExcel.FileName = Nothing Then
                        oImport.FileLocation = prestamosExcel.FileName
                        oImport.oCreditCore = New coreCredits
                        ' procesarPrestamo runs on its own thread, so a long workbook does not
                        ' freeze the UI. This thread is not marked IsBackground, unlike the
                        ' follow-up thread below.
                        importThread = New System.Threading.Thread(AddressOf oImport.procesarPrestamo)
                        importThread.Start()
                    Else
                        ' This exception is caught by the Catch below and goes to Debug.debugLog;
                        ' it is not rethrown.
                        Throw New Exception("Ningún archivo fue seleccionado.")
                    End If
                End If
            End If
        Catch ex As Exception
            Debug.debugLog(ex)
        End Try
    End Sub

    Private Sub CatálogoDeBalancesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CatálogoDeBalancesToolStripMenuItem.Click
        Try
            ' The default is today's date from oLoans. It is kept if the calendar closes without
            ' the selectedaDate flag set.
            Dim [cDate] As Date = oLoans.currentDate.Date
            ' The dialog opens at getcurPoint. Using disposes it even when Exit Sub leaves early.
            Using builtCalendar As frmCalendar = New frmCalendar(oConfig, oLoans.currentTime) With {
                .Top = getcurPoint.Y,
                .Left = getcurPoint.X
            }
            ' The "Hasta " prefix is written to the shared oConfig before ShowDialog. On cancel,
            ' the method exits before the reset below, so the prefix stays set until the next
            ' caller overwrites it.
            oConfig.calendarTopText = "Hasta "
            builtCalendar.setHasta = True
            builtCalendar.ShowDialog()
            If builtCalendar.operacionCancelada Then
                Debug.handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                ' Only a date the user actually picked replaces the default. For example, closing
                ' the calendar without choosing keeps today's date as the cutoff.
                If oConfig.selectedaDate = True Then
                    [cDate] = oConfig.selectedDate
                End If
            End If
            oConfig.calendarTopText = ""
            Refresh()
            ' The cutoff date, the current employee's role and the employee ID go to the report,
            ' followed by the literals 0 and 251.
            oLoans.ReporteDeCuentaConBalance([cDate], oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, 0, 251)
            End Using
        Catch ex As Exception
            Debug.debugLog(ex)
        End Try
    End Sub

    Private Sub EstadoDeResultadosHastaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EstadoDeResultadosHastaToolStripMenuItem.Click
        Try
            ' Same single-date flow as the balance catalogue, but ending in the income statement
            ' up to the chosen date.
            Dim [cDate] As Date = oLoans.currentDate.Date
            Using builtCalendar As frmCalendar = New frmCalendar(oConfig, oLoans.currentTime) With {
                .Top = getcurPoint.Y,
                .Left = getcurPoint.X
            }
            oConfig.calendarTopText = "Hasta "
            builtCalendar.setHasta = True
            builtCalendar.ShowDialog()
            If builtCalendar.operacionCancelada Then
                Debug.handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate = True Then
                    [cDate] = oConfig.selectedDate
                End If
            End If
            oConfig.calendarTopText = ""
            Refresh()
            oLoans.ReporteEstadoDeResultadoHasta([cDate], oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, 0, 251)
            End Using
        Catch ex As Exception
            Debug.debugLog(ex)
        End Try
    End Sub

    Private Sub reporteDeCartera_Click(sender As Object, e As EventArgs) Handles reporteDeCartera.Click
        Try
            ' Same single-date flow, ending in the portfolio report up to the chosen date.
            Dim [cDate] As Date = oLoans.currentDate.Date
            Using builtCalendar As frmCalendar = New frmCalendar(oConfig, oLoans.currentTime) With {
                .Top = getcurPoint.Y,
                .Left = getcurPoint.X
            }
            oConfig.calendarTopText = "Hasta "
            builtCalendar.setHasta = True
            builtCalendar.ShowDialog()
            If builtCalendar.operacionCancelada Then
                Debug.handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate = True Then
                    [cDate] = oConfig.selectedDate
                End If
            End If
            oConfig.calendarTopText = ""
            Refresh()
            oLoans.ReporteDeCarteraHasta([cDate], oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, 0, 251)
            End Using
        Catch ex As Exception
            Debug.debugLog(ex)
        End Try
    End Sub

    Private Sub EntradasAutomatizablesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EntradasAutomatizablesToolStripMenuItem.Click
        Try
            Dim [cDate] As Date = oLoans.currentDate.Date
            Dim dDate As Date = oLoans.currentDate.Date
            ' One calendar instance is shown twice: first as Desde, then, after setHasta is
            ' switched on, as Hasta. Cancelling either step aborts the whole report.
            Using builtCalendar As New frmCalendar(oConfig, oLoans.currentTime) With {
                .Top = getcurPoint.Y,
                .Left = getcurPoint.X
            }
            oConfig.calendarTopText = "Desde "
            builtCalendar.ShowDialog()
            If builtCalendar.operacionCancelada Then
                Debug.handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate = True Then
                    ' The start date is only overwritten by an explicit pick. If the first dialog
                    ' closes without a pick and the second picks a date, the range runs from today
                    ' to that date.
                    [cDate] = oConfig.selectedDate
                End If
            End If
            oConfig.calendarTopText = "Hasta "
            builtCalendar.setHasta = True
            builtCalendar.ShowDialog()
            If builtCalendar.operacionCancelada Then
                Debug.handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate = True Then
                    ' The end date is read from the same oConfig.selectedDate as the start date.
                    ' That is why the start is copied into cDate before the second dialog can
                    ' change it.
                    dDate = oConfig.selectedDate
                End If
            End If
            oConfig.calendarTopText = ""
            Refresh()
            oLoans.ReportesDeEntradasScript([cDate], dDate, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
            End Using
        Catch ex As Exception
            Debug.debugLog(ex)
        End Try
    End Sub

    Private Sub cmdUnidades_Click(sender As Object, e As EventArgs) Handles cmdUnidades.Click
        Try
            Dim frmUnidades As Form = New frmTipoDeUnidades(Me, oLoans)
            frmUnidades.Owner = Me
            frmUnidades.StartPosition = FormStartPosition.CenterParent
            frmUnidades.ShowDialog()
        Catch ex As Exception
            Debug.debugLog(ex)
        End Try
    End Sub

    Private Sub DesgloseExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesgloseExcelToolStripMenuItem.Click
        Try
            ' All the work, including its own error handling, is in reporteDesgloseDeCobrosExcel,
            ' so this handler is only a thin wrapper.
            reporteDesgloseDeCobrosExcel()
        Catch ex As Exception
            Debug.debugLog(ex)
        End Try
    End Sub

    Sub reporteDesgloseDeCobrosExcel()
        Try
            Dim [cDate] As Date = oLoans.currentDate.Date
            Dim dDate As Date = oLoans.currentDate.Date
            ' Same two-step Desde/Hasta flow as the automatable entries report, but the range goes
            ' to the Excel collections breakdown with no employee arguments.
            Using builtCalendar As New frmCalendar(oConfig, oLoans.currentTime) With {
                .Top = getcurPoint.Y,
                .Left = getcurPoint.X
            }
            oConfig.calendarTopText = "Desde "
            builtCalendar.ShowDialog()
            If builtCalendar.operacionCancelada Then
                Debug.handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate = True Then
                    [cDate] = oConfig.selectedDate
                End If
            End If
            oConfig.calendarTopText = "Hasta "
            builtCalendar.setHasta = True
            builtCalendar.ShowDialog()
            If builtCalendar.operacionCancelada Then
                Debug.handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate = True Then
                    dDate = oConfig.selectedDate
                End If
            End If
            oConfig.calendarTopText = ""
            Refresh()
            oLoans.DesgloseDeCobrosExcel([cDate], dDate)
            End Using
        Catch ex As Exception
            Debug.debugLog(ex)
        End Try
    End Sub

    Private Sub CambiosDeMonedasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambiosDeMonedasToolStripMenuItem.Click
        Try
            ' The form receives the employee ID and six permission flags from this form. Show
            ' makes it modeless, so the main form stays usable while it is open.
            Dim wfrmCambiosMonedas As New frmMonedaCambios(Me, oConfig.curEmpleadoID, agregarTipoDeMonedas, editarTipoDeMonedas, cambiarEstadoTipoDeMonedas, revisarCambios, editarTasa, anularComprobante) With {
                .Owner = Me
            }
            wfrmCambiosMonedas.Show()
        Catch ex As Exception
            Debug.debugLog(ex)
        End Try
    End Sub

    Private Sub SegWhatsAppToolStripComboBox_DropDownClosed(sender As Object, e As EventArgs) Handles SegWhatsAppToolStripComboBox.DropDownClosed
        Try
            InformesToolStripMenuItem.HideDropDown()
            ' A new Seguimientos is built on every close of the dropdown, before the guards are
            ' checked. The Finally block clears the field again.
            oSeguimientos = New Seguimientos(Me, nombreEmpresa)
            ' The work runs only once this form and ManageLoan are loaded and ManageLoan is not
            ' updating its boxes; otherwise the close is ignored.
            If progLoaded And Not ManageLoan.updatingBoxes And ManageLoan.progLoaded Then
                If SegWhatsAppToolStripComboBox.ComboBox.SelectedItem IsNot Nothing Then
                    ' carteraIndex is read late-bound from the selected item. The loans are
                    ' fetched grouped for that portfolio and the current currency.
                    Dim curPrestamosTableWhats As prestamosDS.spPrestamosDataTable = oLoans.spPrestamosTA.spPrestamosAgrupados(SegWhatsAppToolStripComboBox.ComboBox.SelectedItem.carteraIndex, oConfig.curMoneda)
                    statusProgressBar.Value = 0
                    ' The progress bar starts at 0, and its maximum is the number of loan rows
                    ' handed to the worker.
                    statusProgressBar.Maximum = curPrestamosTableWhats.Count
                    statusProgressBar.Visible = True
                    InformesToolStripMenuItem.HideDropDown()
                    oSeguimientos.curPrestamoTable = curPrestamosTableWhats
                    ' The delegate binds the current Seguimientos instance, so the worker keeps
                    ' its object after oSeguimientos is cleared. IsBackground lets the process
                    ' exit while it is still running.
                    seguimientosThread = New System.Threading.Thread(AddressOf oSeguimientos.procesarSeguimientosWhatsApp)
                    seguimientosThread.IsBackground = True
                    seguimientosThread.Start()
                Else
                    Debug.handleMessage("Debe elegir una cartera. Si todavía no ha creado uno, valla al menú Carteras y luego a Crear Cartera para crear una cartera o ruta de préstamos.")
                End If

            End If
        Catch ex As Exception
            Debug.debugLog(ex)
        Finally
            Try
                ' Finally runs right after Start. The bar stays visible only while the thread is
                ' alive, and it is hidden on the guard-fail, no-selection and error paths. The
                ' inner Try silences any error here.
                If seguimientosThread Is Nothing OrElse Not seguimientosThread.IsAlive Then statusProgressBar.Visible = False
                oSeguimientos = Nothing
            Catch ex As Exception

            End Try
        End Try
    End Sub

    Private Sub frmPresTent_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Every process whose name contains the text of curPresTentType, ignoring case, is
            ' killed. The first failure ends the loop silently.
            For Each aProcess In Process.GetProcesses
                If aProcess.ProcessName.ToLower.Contains(curPresTentType.ToString.ToLower) Then
                    aProcess.Kill()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub oInicioControl_LostFocus(sender As Object, e As EventArgs) Handles oInicioControl.LostFocus
        Try
            ' The alert-history label shows while the start control lacks focus and hides while it
            ' has focus.
            lblHistorialAlertasInformativas.Visible = True
        Catch ex As Exception
            Debug.debugLog(ex)
        End Try
    End Sub

    Private Sub oInicioControl_GotFocus(sender As Object, e As EventArgs) Handles oInicioControl.GotFocus
        Try
            lblHistorialAlertasInformativas.Visible = False
        Catch ex As Exception
            Debug.debugLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' End stops the whole program as soon as this form is closed, without raising further form
    ''' events.
    ''' </summary>
    Private Sub frmPresTent_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        End
    End Sub

    ''' <summary>
    ''' The Closing handler is empty, so closing is never cancelled here.
    ''' </summary>
    Private Sub frmPresTent_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing


    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container exists only once the designer has added components. It is
        ' disposed only on an explicit Dispose, not during finalisation.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
