' Wires the form's menu items to report, import and utility actions on the loan-document object
' oLoans. Most handlers follow the same path. They start both date bounds at oLoans.currentDate,
' may ask for dates through frmCalendar or a three-character branch code through frmInput, then
' pass the values to a report method on oLoans. Calendar dialogs share state through oConfig:
' calendarTopText sets the caption before the dialog opens, and selectedaDate and selectedDate are
' read after it closes. Guarantee imports and follow-ups run on separate threads, and their
' progress comes back through events handled by updateStatus, which writes to the status bar;
' every handler sends exceptions to debugg.debugLog.
Imports ProBase
Imports CoreBase
Imports CoreDB
Imports Debug

Partial Public Class frmPresTent
    Inherits Form

#Region "Variables"
#End Region

#Region "Declarations"
    ''' <summary>
    ''' Declared WithEvents so its updateProgress event reaches updateStatus. Handlers read
    ''' currentDate and currentTime from it as default bounds, and its inner oLoans object is handed
    ''' to the import, attendance and recapitulation forms.
    ''' </summary>
    Public WithEvents oLoans As ProBase.loanDocuments
    ''' <summary>
    ''' Declared WithEvents; this form reads its progLoaded flag and clears its updatingBoxes flag.
    ''' </summary>
    Public WithEvents ManageLoan As LoanControl
#End Region

#Region "Loan Reports"
    ''' <summary>
    ''' Guarantee breakdown for today only, with no prompt. The two bounds are the same date, the
    ''' report kind is general, the account type is Normal and the last two arguments are Nothing.
    ''' </summary>
    Private Sub GeneralToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles GeneralToolStripMenuItem2.Click
        Try
            Dim desde As Date
            Dim hasta As Date
            ' .Date drops the time of day, so both bounds are midnight of the current date and the
            ' range covers a single day.
            desde = oLoans.currentDate.Date
            hasta = oLoans.currentDate.Date
            oLoans.reporteDesgloseGarantiasCorrientes(desde, hasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, coreTypes.reportesDeCobros.general, coreTypes.TipoDeCuenta.Normal, Nothing, Nothing)
        Catch ex As Exception
            ' Errors go to debugLog with True as the second argument, while some handlers below
            ' pass Config.curConf.displayMessages instead.
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
#End Region

#Region "Other Reports"
    ''' <summary>
    ''' Writes the embedded FileResources.Garantias bytes as Garantias.xls under templateDir\Imports
    ''' and opens the file through Explorer. WriteAllBytes replaces any earlier copy, so each click
    ''' restores the original template.
    ''' </summary>
    Private Sub GarantíasExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GarantíasExcelToolStripMenuItem.Click
        Dim ajxFileLocation As String = Nothing
        Dim importFolder As String = Nothing
        Try
            importFolder = IOBase.templateDir & "\Imports"
            ' Creating the folder first is needed, because WriteAllBytes throws
            ' DirectoryNotFoundException when the folder is missing.
            If Not IO.Directory.Exists(importFolder) Then IO.Directory.CreateDirectory(importFolder)
            ajxFileLocation = importFolder & "\Garantias.xls"
            IO.File.WriteAllBytes(ajxFileLocation, FileResources.Garantias)
            ' The quotes keep a path with spaces as one argument. Wait is False, so the handler
            ' returns as soon as Explorer is launched.
            Shell("Explorer.exe """ & ajxFileLocation & """", AppWinStyle.NormalFocus, False, -1)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

#End Region

#Region "Imports"
    ''' <summary>
    ''' Lets the user pick one spreadsheet and runs ImportarGarantias on a new thread, so the form
    ''' stays responsive during the import. Cancelling the file dialog does nothing.
    ''' </summary>
    Private Sub ImportarGarantíasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportarGarantíasToolStripMenuItem.Click
        Try
            ' The importer is bound to the inner loans object, this form and nombreEmpresa. It is
            ' built before the dialog opens, so it is created even when the user cancels.
            Dim [imports] As New loanBase.importarDatos(oLoans.oLoans, Me, nombreEmpresa)
            Dim import As OpenFileDialog = Nothing
            import = New OpenFileDialog
            import.Multiselect = False
            import.Title = "Importar datos de Garantías"
            import.DefaultExt = "*.xls*"
            import.CheckPathExists = True
            import.CheckFileExists = True
            import.Filter = "Excel|*.xls*|*.xlsx|*.*"
            If import.ShowDialog() = DialogResult.OK Then
                ' A VB string compared with Nothing is compared as an empty string, so this is a
                ' non-empty check on the chosen path.
                If import.FileName <> Nothing Then
                    [imports].FileLocation = import.FileName
                    ' IsBackground is left at its default of False, so an import still running
                    ' keeps the process alive after the form closes.
                    importThread = New System.Threading.Thread(AddressOf [imports].ImportarGarantias)
                    importThread.Start()
                Else
                    ' Thrown inside the same Try, so the message ends up in debugLog instead of
                    ' leaving the handler.
                    Throw New Exception("Ningún archivo fue seleccionado.", Nothing)
                End If
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

#End Region

#Region "Comprobantes Fiscales"
    ''' <summary>
    ''' Same guarantee breakdown as the general report, still for today only, but with the
    ''' PorSucursal kind and the branch code passed as the seventh argument.
    ''' </summary>
    Private Sub PorSucursalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorSucursalToolStripMenuItem.Click
        Try
            Dim desdeDate As Date
            desdeDate = oLoans.currentDate.Date
            Dim hastaDate As Date
            hastaDate = oLoans.currentDate.Date
            Dim sucursal As New frmInput
            ' Assigning Nothing to an Integer gives 0, which TryParse overwrites below.
            Dim sucursalID As Integer = Nothing
            ' The generic input form is reused as a branch-code prompt by relabelling its lblMonto
            ' label.
            sucursal.lblMonto.Text = "SucursalID"
            sucursal.Owner = Me
            sucursal.ShowDialog()
            ' Cancellation is checked before the text, so a cancelled prompt never reaches
            ' validation.
            If sucursal.operacioCancelada Then
                debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            ' The code must be exactly three characters that parse as an Integer. For example
            ' "007" gives 7, "12" fails the length test and "1a2" fails TryParse; all three
            ' failures throw the same message, which the Catch logs.
            If sucursal.txtMonto.Text <> Nothing Then
                If sucursal.txtMonto.Text.Length = 3 Then
                    If Not Integer.TryParse(sucursal.txtMonto.Text, sucursalID) Then Throw New Exception("Favor de revisar el código de la Sucursal.")
                Else
                    Throw New Exception("Favor de revisar el código de la Sucursal.")
                End If
            Else
                Throw New Exception("Favor de revisar el código de la Sucursal.")
            End If
            ' Reached only with a validated code; sucursalID fills the seventh argument, which the
            ' general report leaves as Nothing.
            oLoans.reporteDesgloseGarantiasCorrientes(desdeDate, hastaDate, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, coreTypes.reportesDeCobros.PorSucursal, coreTypes.TipoDeCuenta.Normal, sucursalID, Nothing)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
#End Region

#Region "Informes De Cobros"
    ''' <summary>
    ''' Collections report up to a chosen date for one branch. Unlike the handlers that throw, a bad
    ''' branch code here shows a message and returns.
    ''' </summary>
    Private Sub InformeDeCobroHastaPorSucursalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InformeDeCobroHastaPorSucursalToolStripMenuItem.Click
        Try
            Dim desdeDate As Date
            desdeDate = oLoans.currentDate.Date
            Dim sucursal As New frmInput
            Dim sucursalID As Integer = Nothing
            sucursal.lblMonto.Text = "SucursalID"
            sucursal.Owner = Me
            sucursal.ShowDialog()
            If sucursal.operacioCancelada Then
                debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            If sucursal.txtMonto.Text <> Nothing Then
                If sucursal.txtMonto.Text.Length = 3 Then
                    If Not Integer.TryParse(sucursal.txtMonto.Text, sucursalID) Then
                        debugg.handleMessage("Favor de revisar el código de la Sucursal.")
                        Exit Sub
                    End If
                Else
                    debugg.handleMessage("Favor de revisar el código de la Sucursal.")
                    Exit Sub
                End If
            Else
                debugg.handleMessage("Favor de revisar el código de la Sucursal.")
                Exit Sub
            End If
            ' Using disposes the calendar even when Exit Sub leaves from inside the block. The
            ' dialog opens at the cursor position given by getcurPoint.
            Using calendario As New frmCalendar(Me.oConfig, oLoans.currentTime)
            calendario.Top = getcurPoint.Y
            calendario.Left = getcurPoint.X
            oConfig.calendarTopText = "Hasta "
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            ElseIf oConfig.selectedaDate Then
                desdeDate = oConfig.selectedDate
            End If
            End Using
            ' Traces the chosen date before the report runs, with the developingMachine setting
            ' passed for both trailing arguments.
            debugg.handleMessage("informeDeCobrosHasta " & desdeDate.ToShortDateString, "informeDeCobrosHasta", Config.curConf.developingMachine, Config.curConf.developingMachine)
            ' Any three-character integer lies between -99 and 999, so CShort cannot overflow
            ' here.
            oLoans.InformeDeCobrosHasta(CShort(sucursalID), desdeDate)

        Catch ex As Exception
            ' Whether the error is shown depends on Config.curConf.displayMessages, not a fixed
            ' True.
            debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try
    End Sub
#End Region

#Region "Comprobantes Fiscales de Empleados"
    ''' <summary>
    ''' Opens the receipt-type form modally, passing this form both to the constructor and as Owner.
    ''' </summary>
    Private Sub ComprobantesFiscalesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ComprobantesFiscalesToolStripMenuItem.Click
        Try
            Dim frmComprobantes As New frmTipoDeComprobantes(Me)
            frmComprobantes.Owner = Me
            frmComprobantes.ShowDialog()
        Catch ex As Exception
            debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try
    End Sub
#End Region

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
    End Sub

#Region "frmCarts Reports"
    ''' <summary>
    ''' Profiles-and-guarantees report. Only the start date is asked for, and the end date stays
    ''' today, so choosing a past date gives a range from that date to today.
    ''' </summary>
    Private Sub PerfilesYGarantíasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PerfilesYGarantíasToolStripMenuItem.Click
        Try
            Dim desdeDate As Date
            desdeDate = oLoans.currentDate.Date
            Dim hastaDate As Date
            hastaDate = oLoans.currentDate.Date
            Using calendario As New frmCalendar(Me.oConfig, oLoans.currentTime)
            calendario.Top = getcurPoint.Y
            calendario.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            ' Reading oConfig after the Using block is fine, because the selection is stored on
            ' oConfig and not on the disposed dialog.
            If oConfig.selectedaDate Then desdeDate = oConfig.selectedDate
            ' Clears the caption so the next calendar does not show "Desde " by default. Refresh
            ' repaints the form before the report call, which may take a while.
            oConfig.calendarTopText = ""
            Me.Refresh()
            oLoans.relacionDePerfilesGarantias(desdeDate, hastaDate, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, coreTypes.reportesDeCobros.general, coreTypes.TipoDeCuenta.Normal, Nothing, Nothing)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

#End Region

#Region "Trimestral PR"
    ''' <summary>
    ''' Quarterly report for a single-day range at today's date, with no prompt. The dates are read
    ''' before the Try, outside its handler.
    ''' </summary>
    Private Sub InformeTrimestralPRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InformeTrimestralPRToolStripMenuItem.Click
        Dim desdeDate As Date
        Dim hastaDate As Date

        desdeDate = oLoans.currentDate.Date
        hastaDate = oLoans.currentDate.Date
        Try
            oLoans.reporteTrimestralPR(desdeDate, hastaDate, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, coreTypes.reportesDeCobros.general, coreTypes.TipoDeCuenta.Normal, Nothing, Nothing)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
#End Region

#Region "Text Box"
    ''' <summary>
    ''' Clicking the status label copies the HTML source of the page loaded in oWebBrowser into
    ''' TextBox1.
    ''' </summary>
    Private Sub statusText_Click(sender As Object, e As EventArgs) Handles statusText.Click
        Try
            Me.TextBox1.Text = Me.oWebBrowser.DocumentText
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
#End Region

#Region "Note"
    ''' <summary>
    ''' Handles both Click and DropDown, so opening the combo either way clears
    ''' ManageLoan.updatingBoxes.
    ''' </summary>
    Private Sub SegWhatsAppToolStripComboBox_Click(sender As Object, e As EventArgs) Handles SegWhatsAppToolStripComboBox.Click, SegWhatsAppToolStripComboBox.DropDown
        Try
            ManageLoan.updatingBoxes = False
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
#End Region

#Region "Attendance"
    ''' <summary>
    ''' Holds the latest attendance window. It is shown modelessly, so each click creates a new
    ''' window and replaces this reference.
    ''' </summary>
    Private WithEvents oFrmAsistencia As frmAsistencia
    Private Sub IniciarSesiónDeAsistenciaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IniciarSesiónDeAsistenciaToolStripMenuItem.Click
        Try
            ' The current oConfig is copied onto the inner loans object before that object is
            ' handed to frmAsistencia, so the attendance form works with the current settings.
            oLoans.oLoans.oConfig = oConfig
            Me.oFrmAsistencia = New frmAsistencia(oLoans.oLoans, nombreEmpresa, Me.txtStatusLog.Text)
            Me.oFrmAsistencia.Owner = Me
            Me.oFrmAsistencia.Show()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
#End Region

    Private Sub SerDistribuidorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SerDistribuidorToolStripMenuItem.Click
        Try

        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Potential-collections report up to a chosen date; if no date is picked it runs for today.
    ''' Here the trace comes after the report, while the branch variant traces first.
    ''' </summary>
    Private Sub InformeDeCobrosPotencialesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InformeDeCobrosPotencialesToolStripMenuItem.Click
        Try
            Dim desdeDate As Date
            desdeDate = oLoans.currentDate.Date
            Using calendario = New frmCalendar(Me.oConfig, oLoans.currentTime)
            calendario.Top = getcurPoint.Y
            calendario.Left = getcurPoint.X
            oConfig.calendarTopText = "Hasta "
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            ElseIf oConfig.selectedaDate Then
                desdeDate = oConfig.selectedDate
            End If
            End Using
            oLoans.InformeDeCobrosPotenciales(desdeDate)
            debugg.handleMessage("informeDeCobrosHasta " & desdeDate.ToShortDateString, "informeDeCobrosHasta", Config.curConf.developingMachine, Config.curConf.developingMachine)
        Catch ex As Exception
            debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try
    End Sub

#Region "Seguimientos"
    ''' <summary>
    ''' Public, so it can be started outside the menu. It does nothing unless both this form and
    ''' ManageLoan report progLoaded. It loads the current employee's loans in the current currency,
    ''' sizes the progress bar to the row count and runs procesarSeguimientosWhatsApp on a
    ''' background thread. Progress comes back through actualizarEstatus to updateStatus.
    ''' </summary>
    Public Sub seguimientosPorWhatsApp()
        Try
            ' Closes the open Informes menu so it does not stay drawn over the form while the work
            ' starts.
            InformesToolStripMenuItem.HideDropDown()
            If progLoaded And ManageLoan.progLoaded Then
                Dim prestamosDataTable As CoreDB.prestamosDS.spPrestamosDataTable = oLoans.spPrestamosTA.spPrestamosEtapasEmpleadoIDMoneda(oConfig.curEmpleadoID, 1, 9, 4, 5, 250, 250, 250, 250, oConfig.curMoneda)
                oSeguimientos = New DocPortes.Seguimientos(Me, nombreEmpresa)
                statusProgressBar.Value = 0
                ' The bar's Maximum equals the row count, so updateStatus hides the bar once valor
                ' reaches the number of loans. With zero rows, Maximum is 0 and the first update
                ' hides it.
                statusProgressBar.Maximum = prestamosDataTable.Count
                statusProgressBar.Visible = True
                ' The table must be assigned before the thread starts, because the thread's method
                ' runs on this instance.
                oSeguimientos.curPrestamoTable = prestamosDataTable
                seguimientosThread = New System.Threading.Thread(AddressOf oSeguimientos.procesarSeguimientosWhatsApp)
                ' A background thread does not keep the process alive when the form closes.
                seguimientosThread.IsBackground = True
                seguimientosThread.Start()
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        Finally
            Try
                ' Hides the bar only if no thread was started or it has already ended. While the
                ' thread runs, the bar stays visible for updateStatus to advance. The inner Try
                ' keeps cleanup errors from escaping the Finally block.
                If seguimientosThread Is Nothing OrElse Not seguimientosThread.IsAlive Then statusProgressBar.Visible = False
                oSeguimientos = Nothing
            Catch exf As Exception

            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Declared WithEvents so its actualizarEstatus event is routed to updateStatus while an
    ''' instance is assigned.
    ''' </summary>
    Public WithEvents oSeguimientos As DocPortes.Seguimientos

    Private Sub SeguimientosPorWhatsAppToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SeguimientosPorWhatsAppToolStripMenuItem.Click
        Try
            seguimientosPorWhatsApp()
        Catch ex As Exception
            debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try
    End Sub
#End Region

#Region "Desglose de Costos"
    ''' <summary>
    ''' Cost and expense breakdown for a chosen range. One calendar instance is shown twice, first
    ''' for the start and then for the end. Cancelling either step aborts the report, and a bound
    ''' with no selection stays today.
    ''' </summary>
    Private Sub DesgloseDeCostosYGastosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesgloseDeCostosYGastosToolStripMenuItem.Click
        Try

            Dim desdeDate As Date
            Dim hastaDate As Date
            desdeDate = oLoans.currentDate.Date
            hastaDate = oLoans.currentDate.Date
            Using calendario = New frmCalendar(Me.oConfig, oLoans.currentTime)
            calendario.Top = getcurPoint.Y
            calendario.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            ElseIf oConfig.selectedaDate Then
                desdeDate = oConfig.selectedDate
            End If
            oConfig.calendarTopText = "Hasta "
            ' Set before the second ShowDialog so the same dialog instance is reused for the end
            ' date.
            calendario.setHasta = True
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            ElseIf oConfig.selectedaDate Then
                hastaDate = oConfig.selectedDate
            End If
            End Using
            oConfig.calendarTopText = ""
            Me.Refresh()
            ' Also passes the current employee's role and ID to the report.
            oLoans.DesgloseDeCostos(desdeDate, hastaDate, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
#End Region

#Region "Valores de Cuotas"
    ''' <summary>
    ''' Runs the instalment-value report with no dates or prompts.
    ''' </summary>
    Private Sub RelaciónDeValoresDeCuotasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RelaciónDeValoresDeCuotasToolStripMenuItem.Click
        Try
            oLoans.reporteRelacionValoresDeCuotas()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
#End Region

#Region "Tipo De Cobros"
    ''' <summary>
    ''' Opens the collection-types form modally, centred on this form. Its edit group and
    ''' lnkCargarTodos link are enabled only for the admin role and disabled for every other role.
    ''' </summary>
    Sub tiposDeCobros()
        Dim tiposDeCobrosFrm As frmTipoDeCobros = Nothing
        Try
            tiposDeCobrosFrm = New frmTipoDeCobros(Me, oLoans, False)
            If oConfig.curEmpleadoCargo = coreTypes.RecursoRol.admin Then
                tiposDeCobrosFrm.editGroupBx.Enabled = True
                tiposDeCobrosFrm.lnkCargarTodos.Enabled = True
            Else
                tiposDeCobrosFrm.editGroupBx.Enabled = False
                tiposDeCobrosFrm.lnkCargarTodos.Enabled = False
            End If
            tiposDeCobrosFrm.Owner = Me
            tiposDeCobrosFrm.StartPosition = FormStartPosition.CenterParent
            tiposDeCobrosFrm.ShowDialog()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Thin menu wrapper; tiposDeCobros catches its own errors, so this Catch handles only errors
    ''' raised outside it.
    ''' </summary>
    Private Sub TiposDeCobrosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TiposDeCobrosToolStripMenuItem.Click
        Try
            tiposDeCobros()
        Catch ex As Exception
            debugg.debugLog(ex, Config.curConf.displayMessages, Nothing)
        End Try
    End Sub
#End Region

#Region "Update Status"
    ''' <summary>
    ''' Runs on every actualizarEstatus event from oSeguimientos and updateProgress event from oLoans. Once valor reaches Maximum the bar
    ''' is hidden instead of set, because a ToolStripProgressBar throws ArgumentOutOfRangeException
    ''' for a Value above Maximum. For example, with 40 rows a valor of 40 or more hides the bar,
    ''' and 39 still draws it.
    ''' </summary>
    Private Sub updateStatus(ByVal valor As Integer, ByVal mensaje As String) Handles oSeguimientos.actualizarEstatus, oLoans.updateProgress
        Try
            statusText.Text = mensaje
            ' Hiding the bar is the only way it disappears during a run. The follow-up method
            ' shows it again for the next batch.
            If statusProgressBar.Maximum <= valor Then
                statusProgressBar.Visible = False
            Else
                ' The value is written to the hosted ProgressBar control under the ToolStrip item.
                statusProgressBar.ProgressBar.Value = valor
            End If
            ' Repaints the form and the bar at once, instead of waiting for the message loop.
            Me.Refresh()
            statusProgressBar.ProgressBar.Refresh()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
#End Region

#Region "Recapitulation"
    ''' <summary>
    ''' Opens the recapitulation parameters dialog modally with the inner loans object. With New
    ''' needs no local variable.
    ''' </summary>
    Private Sub RecapitulationOfContractsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecapitulationOfContractsToolStripMenuItem.Click
        Try
            With New ParametrosParaRecapitulationOfContracts(Me, oLoans.oLoans)
                .Owner = Me
                .ShowDialog()
            End With
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

#End Region

#Region "Desglose De Cambio Moneda"
    ''' <summary>
    ''' Currency-exchange breakdown for all records in a chosen range, using the same two-step
    ''' calendar as the cost breakdown.
    ''' </summary>
    Private Sub GeneralToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles GeneralToolStripMenuItem3.Click
        Try
            Dim desdeDate As Date
            Dim hastaDate As Date
            desdeDate = oLoans.currentDate.Date
            hastaDate = oLoans.currentDate.Date
            Using calendario = New frmCalendar(Me.oConfig, oLoans.currentTime)
            calendario.Top = getcurPoint.Y
            calendario.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            ElseIf oConfig.selectedaDate Then
                desdeDate = oConfig.selectedDate
            End If
            oConfig.calendarTopText = "Hasta "
            calendario.setHasta = True
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            ElseIf oConfig.selectedaDate Then
                hastaDate = oConfig.selectedDate
            End If
            End Using
            oConfig.calendarTopText = ""
            Me.Refresh()
            oLoans.DesgloseDeCambioDeMonedaGeneral(desdeDate, hastaDate)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Per-branch currency-exchange breakdown. Dates are asked first, then the branch code, so
    ''' cancelling or mistyping the code throws away the chosen dates.
    ''' </summary>
    Private Sub PorSucursalToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PorSucursalToolStripMenuItem1.Click
        Try
            Dim desdeDate As Date
            Dim hastaDate As Date
            desdeDate = oLoans.currentDate.Date
            hastaDate = oLoans.currentDate.Date
            Using calendario = New frmCalendar(Me.oConfig, oLoans.currentTime)
            Dim sucursal As New frmInput
            Dim sucursalID As Integer = Nothing
            calendario.Top = getcurPoint.Y
            calendario.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            ElseIf oConfig.selectedaDate Then
                desdeDate = oConfig.selectedDate
            End If
            oConfig.calendarTopText = "Hasta "
            calendario.setHasta = True
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            ElseIf oConfig.selectedaDate Then
                hastaDate = oConfig.selectedDate
            End If
            oConfig.calendarTopText = ""
            sucursal.lblMonto.Text = "SucursalID"
            sucursal.Owner = Me
            sucursal.ShowDialog()
            If sucursal.operacioCancelada Then
                debugg.handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            ' Same three-character rule as the guarantee branch report. A bad code throws and is
            ' logged, so no report runs.
            If sucursal.txtMonto.Text <> Nothing Then
                If sucursal.txtMonto.Text.Length = 3 Then
                    If Not Integer.TryParse(sucursal.txtMonto.Text, sucursalID) Then Throw New Exception("Favor de revisar el código de la Sucursal.")
                Else
                    Throw New Exception("Favor de revisar el código de la Sucursal.")
                End If
            Else
                Throw New Exception("Favor de revisar el código de la Sucursal.")
            End If
            Me.Refresh()
            ' CShort is safe for the same reason as before: a validated code lies between -99 and
            ' 999.
            oLoans.DesgloseDeCambioDeMonedaSucursal(desdeDate, hastaDate, CShort(sucursalID))
            End Using
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Per-employee currency-exchange breakdown. The employee is always the current user from
    ''' oConfig, with no prompt.
    ''' </summary>
    Private Sub PorEmpleadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorEmpleadoToolStripMenuItem.Click
        Try
            Dim desdeDate As Date
            Dim hastaDate As Date
            desdeDate = oLoans.currentDate.Date
            hastaDate = oLoans.currentDate.Date
            Using calendario = New frmCalendar(Me.oConfig, oLoans.currentTime)
            calendario.Top = getcurPoint.Y
            calendario.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            ElseIf oConfig.selectedaDate Then
                desdeDate = oConfig.selectedDate
            End If
            oConfig.calendarTopText = "Hasta "
            calendario.setHasta = True
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            ElseIf oConfig.selectedaDate Then
                hastaDate = oConfig.selectedDate
            End If
            End Using
            oConfig.calendarTopText = ""
            Me.Refresh()
            oLoans.DesgloseDeCambioDeMonedaEmpleado(desdeDate, hastaDate, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Exports the breakdown for the chosen range to Excel through DesgloseEnExcel, after the same
    ''' two-step date prompt.
    ''' </summary>
    Private Sub EnExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnExcelToolStripMenuItem.Click
        Try
            Dim desdeDate As Date
            Dim hastaDate As Date
            desdeDate = oLoans.currentDate.Date
            hastaDate = oLoans.currentDate.Date
            Using calendario = New frmCalendar(Me.oConfig, oLoans.currentTime)
            calendario.Top = getcurPoint.Y
            calendario.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            ElseIf oConfig.selectedaDate Then
                desdeDate = oConfig.selectedDate
            End If
            oConfig.calendarTopText = "Hasta "
            calendario.setHasta = True
            calendario.ShowDialog()
            If calendario.operacionCancelada Then
                debugg.handleMessage("La operación ha sido cancelada")
                Exit Sub
            ElseIf oConfig.selectedaDate Then
                hastaDate = oConfig.selectedDate
            End If
            End Using
            oConfig.calendarTopText = ""
            Me.Refresh()
            oLoans.DesgloseEnExcel(desdeDate, hastaDate)
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' functActivarMovil runs only when estaAutorizado allows the mobile-registration function for
    ''' the current role. Otherwise the click does nothing and shows no message.
    ''' </summary>
    Private Sub ActivarEquipoRemotoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivarEquipoRemotoToolStripMenuItem.Click
        Try
            If oLoans.estaAutorizado(coreTypes.Funciones.Utilities_RegistrarDispositivoMobile, oConfig.curEmpleadoCargo) Then functActivarMovil()
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes/No confirmation titled with curPresTentType, every registered device is removed
    ''' through spDeleteAllDispositivos. Answering No changes nothing.
    ''' </summary>
    Private Sub RetirarEquipoRemotoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RetirarEquipoRemotoToolStripMenuItem.Click
        Try
            If MsgBox("Todos los equipos móviles y Web APIs van a ser retirados.  ¿Desea proseguir?", MsgBoxStyle.YesNo, Config.curConf.curPresTentType) = MsgBoxResult.Yes Then
                oLoans.spParametrosTA.spDeleteAllDispositivos()
                debugg.handleMessage("Equipos móviles fueron retirados satisfactoriamente.")
            End If
        Catch ex As Exception
            debugg.debugLog(ex, True, Nothing)
        End Try
    End Sub
End Class
