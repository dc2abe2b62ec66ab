' Event handlers for the main form's menus and buttons. Most of them either open a modal child
' form owned by this form, or collect a date range and pass it to a report method on oLoans. The
' date-range handlers share one sequence: a single frmCalendar instance is shown twice, and each
' chosen date comes back through oConfig.selectedaDate and oConfig.selectedDate rather than from
' the picker itself. Other handlers register a mobile demo licence, import loan data on a
' background thread, or extract a spreadsheet template. Almost all of the work sits inside Try
' blocks that pass exceptions to debugLog, so a failure is logged and the main form stays open.
Imports Config.curConf
Imports CoreBase
Imports ProBase
Imports CoreDB
Imports coreTypes
Imports PresTion
Imports coreTech
Imports Debug.debugg
Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The action runs only if the current employee's cargo is authorized for Funciones.Soporte.
    ''' When the check fails, nothing happens and no message is shown. The next two handlers use the
    ''' same gate.
    ''' </summary>
    Private Sub ActivarSoporteEquiposToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivarSoporteEquiposToolStripMenuItem.Click
        Try
            If oLoans.estaAutorizado(Funciones.Soporte, oConfig.curEmpleadoCargo) Then
                functActivarSoporteEquipos()
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    Private Sub ExtenderCapacidadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExtenderCapacidadToolStripMenuItem.Click
        Try
            If oLoans.estaAutorizado(Funciones.Soporte, oConfig.curEmpleadoCargo) Then
                ActivarExtensionCapacidad()
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    Private Sub ActivarSoporteAPIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivarSoporteAPIToolStripMenuItem.Click
        Try
            If oLoans.estaAutorizado(Funciones.Soporte, oConfig.curEmpleadoCargo) Then
                functActivarSoporteAPI()
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors the main status log into five other text boxes, so the same text appears on each tab
    ''' that has one. txtStatusLog2 has its own TextChanged handler, but it is empty, so this copy
    ''' does not cascade.
    ''' </summary>
    Private Sub txtStatusLog_TextChanged(sender As Object, e As EventArgs) Handles txtStatusLog.TextChanged
        Try
            txtStatusLog2.Text = txtStatusLog.Text
            txtStatusLog3.Text = txtStatusLog.Text
            txtStatusLog4.Text = txtStatusLog.Text
            txtStatusLog5.Text = txtStatusLog.Text
            txtStatusLog6.Text = txtStatusLog.Text
        Catch ex As Exception
            debugLog(ex)
        End Try

    End Sub
    Private Sub InformeDeCobrosDetalladosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InformeDeCobrosDetalladosToolStripMenuItem.Click
        Dim mForm As New ParametrosParaInformesDeCobros(Me, oLoans.oLoans)
        Try
            mForm.Owner = Me
            mForm.ShowDialog()
        Catch ex As Exception
            debugLog(ex)
        End Try

    End Sub
    Private Sub RegistrarOtrosIngresosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistrarOtrosIngresosToolStripMenuItem.Click
        Try
            Dim mForm As Form = New frmOtrosIngresos(Me)
            mForm.Owner = Me
            mForm.StartPosition = FormStartPosition.CenterParent
            mForm.ShowDialog()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Every user can open the receipts breakdown. The EditarOtrosIngresos authorization only sets
    ''' the edAdmin flag passed to frmDesgloseRecibos.
    ''' </summary>
    Private Sub OtrosIngresosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OtrosIngresosToolStripMenuItem.Click
            Try
                Dim edAdmin As Boolean = oLoans.estaAutorizado(Funciones.EditarOtrosIngresos, oConfig.curEmpleadoCargo)
                Dim mForm As Form = New frmDesgloseRecibos(Me, "Otros Ingresos", edAdmin)
                mForm.Owner = Me
                mForm.StartPosition = FormStartPosition.CenterParent
                mForm.ShowDialog()
            Catch ex As Exception
                debugLog(ex)
            End Try
    End Sub
    Private Sub txtStatusLog2_TextChanged(sender As Object, e As EventArgs) Handles txtStatusLog2.TextChanged

    End Sub
    ''' <summary>
    ''' Both dates default to the current business date from oLoans. If the user closes either
    ''' calendar without choosing a date, that bound keeps the default. For example, picking only a
    ''' "Desde" date of the 1st leaves the range running from the 1st to today.
    ''' </summary>
    Private Sub ReporteTrimestralSARToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteTrimestralSARToolStripMenuItem.Click
        Try
            Dim start As Date = oLoans.currentDate.Date
            Dim endx As Date = oLoans.currentDate.Date
            ' One picker is reused for both bounds. The Using block disposes it even when Exit Sub
            ' leaves early after a cancellation.
            Using pickerDesde As New frmCalendar(oConfig, oLoans.currentTime)
            ' The picker is placed at the point returned by getcurPoint.
            pickerDesde.Top = getcurPoint().Y
            pickerDesde.Left = getcurPoint().X
            ' calendarTopText is shared configuration that the calendar reads for its heading. It
            ' is cleared after both dates are chosen, so later calendars do not inherit "Hasta ".
            oConfig.calendarTopText = "Desde "
            pickerDesde.ShowDialog()
            If pickerDesde.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                ' The selected date is only accepted when selectedaDate is set, because
                ' selectedDate may still hold a value from an earlier use of the calendar.
                If oConfig.selectedaDate Then start = oConfig.selectedDate
            End If
            oConfig.calendarTopText = "Hasta "
            ' setHasta switches the same picker into end-date mode before it is shown a second
            ' time.
            pickerDesde.setHasta = True
            pickerDesde.ShowDialog()
            If pickerDesde.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate Then endx = oConfig.selectedDate
            End If
            End Using
            oConfig.calendarTopText = ""
            ' Refresh repaints the form after the calendar dialogs close and before the report
            ' call, which may take a while.
            Me.Refresh()
            ' The trailing arguments are fixed: sinReporte, TipoDeCuenta.Indefinido and two
            ' Nothing values. Only the dates and the current employee's cargo and ID vary.
            oLoans.ReporteFiscalTrimestral(start, endx, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, reportesDeCobros.sinReporte, TipoDeCuenta.Indefinido, Nothing, Nothing)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same two-step date selection as the quarterly report, but passes the range to
    ''' ReporteFiscalSAR.
    ''' </summary>
    Private Sub ReporteSARToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteSARToolStripMenuItem.Click
        Try
            Dim start As Date = oLoans.currentDate.Date
            Dim endx As Date = oLoans.currentDate.Date
            Using pickerDesde As New frmCalendar(oConfig, oLoans.currentTime)
            pickerDesde.Top = getcurPoint().Y
            pickerDesde.Left = getcurPoint().X
            oConfig.calendarTopText = "Desde "
            pickerDesde.ShowDialog()
            If pickerDesde.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate Then start = oConfig.selectedDate
            End If
            oConfig.calendarTopText = "Hasta "
            pickerDesde.setHasta = True
            pickerDesde.ShowDialog()
            If pickerDesde.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate Then endx = oConfig.selectedDate
            End If
            End Using
            oConfig.calendarTopText = ""
            Me.Refresh()
            oLoans.ReporteFiscalSAR(start, endx, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID, reportesDeCobros.sinReporte, TipoDeCuenta.Indefinido, Nothing, Nothing)
        Catch ex As Exception
            debugLog(ex)
        End Try

    End Sub
    Private Sub InicioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InicioToolStripMenuItem.Click
        Try
            SwithToInicio()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    Private Sub cmdSuplidores_Click(sender As Object, e As EventArgs) Handles cmdSuplidores.Click
        Try
            Dim mForm As Form = New FrmSuplidor(Me)
            mForm.Owner = Me
            mForm.StartPosition = FormStartPosition.CenterParent
            mForm.ShowDialog()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    Private Sub cmdAgregarProductos_Click(sender As Object, e As EventArgs) Handles cmdAgregarProductos.Click
        Try
            Dim mForm As Form = New frmGarantiaPro(Me, tipoDePerfil.Producto)
            mForm.Owner = Me
            mForm.StartPosition = FormStartPosition.CenterParent
            mForm.ShowDialog()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    Private Sub cmdProductos_Click(sender As Object, e As EventArgs) Handles cmdProductos.Click
        Try
            Dim mForm As Form = New frmProductoSelector(oLoans.oLoans, Me, 0, TipodeBusquedaDeGarantia.Productos)
            mForm.Owner = Me
            mForm.StartPosition = FormStartPosition.CenterParent
            mForm.ShowDialog()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    Private Sub CopyDBsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyDBsToolStripMenuItem.Click
        Try
            ' Queues k on the thread pool, so the menu click returns immediately. This Try only
            ' covers the queuing, so exceptions thrown inside k are not caught here.
            System.Threading.ThreadPool.QueueUserWorkItem(AddressOf k)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same Desde/Hasta calendar sequence to get the range of accounting entries to print.
    ''' </summary>
    Private Sub EntradasDesglosadasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EntradasDesglosadasToolStripMenuItem.Click
        Try
            Dim start As Date = oLoans.currentDate.Date
            Dim endx As Date = oLoans.currentDate.Date
            Using pickerDesde As New frmCalendar(oConfig, oLoans.currentTime)
            pickerDesde.Top = getcurPoint().Y
            pickerDesde.Left = getcurPoint().X
            oConfig.calendarTopText = "Desde "
            pickerDesde.ShowDialog()
            If pickerDesde.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate Then start = oConfig.selectedDate
            End If
            oConfig.calendarTopText = "Hasta "
            pickerDesde.setHasta = True
            pickerDesde.ShowDialog()
            If pickerDesde.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate Then endx = oConfig.selectedDate
            End If
            End Using
            oConfig.calendarTopText = ""
            Me.Refresh()
            oLoans.ReportesContabilidadImpresionDeEntradas(start, endx, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    Private Sub CatálogoDeCuentasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CatálogoDeCuentasToolStripMenuItem.Click
        Try
            oLoans.ReportesContabilidadImpresionDeCatalogoDeCuentas(oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    Private Sub cmdVentas_Click(sender As Object, e As EventArgs) Handles cmdVentas.Click
        Try
            ' Sales and quotations open the same frmFacturacion. Only the TipoDeLlamadoFacturas
            ' value differs, Facturaciones here and Cotizacion in cmdCotizacion_Click.
            Dim mForm As Form = New frmFacturacion(Me, TipoDeLlamadoFacturas.Facturaciones)
            mForm.Owner = Me
            mForm.StartPosition = FormStartPosition.CenterParent
            mForm.ShowDialog()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    Private Sub cmdCotizacion_Click(sender As Object, e As EventArgs) Handles cmdCotizacion.Click
        Try
            Dim mForm As Form = New frmFacturacion(Me, TipoDeLlamadoFacturas.Cotizacion)
            mForm.Owner = Me
            mForm.StartPosition = FormStartPosition.CenterParent
            mForm.ShowDialog()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    Private Sub cmdFacturaciones_Click(sender As Object, e As EventArgs) Handles cmdFacturaciones.Click
        Try
            ' The current employee's ID is passed with the call type, so the invoice breakdown
            ' opens for that employee.
            Dim mForm As Form = New frmDesgloseDeFacturas(Me, oConfig.curEmpleadoID, TipoDeLlamadoFacturas.Facturaciones)
            mForm.Owner = Me
            mForm.StartPosition = FormStartPosition.CenterParent
            mForm.ShowDialog()
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    Private Sub cmdTipoDeProductos_Click(sender As Object, e As EventArgs) Handles cmdTipoDeProductos.Click
        ' Declared before the Try so the Finally can reach it. destroy runs after the dialog
        ' closes and also after a logged error, when the form was created.
        Dim eForm As frmGarantiaTipo = Nothing
        Try
            eForm = New frmGarantiaTipo(Me, False, Nothing)
            eForm.Owner = Me
            eForm.Text = "Tipos De Productos"
            eForm.StartPosition = FormStartPosition.CenterParent
            eForm.ShowDialog()
        Catch ex As Exception
            debugLog(ex, displayMessages)
        Finally
            If eForm IsNot Nothing Then eForm.destroy()
        End Try

    End Sub
    ''' <summary>
    ''' Passes displayMessages to debugLog, unlike most handlers here. The report method below
    ''' already catches its own exceptions, so this outer Catch sees only what escapes it.
    ''' </summary>
    Private Sub AnuladosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnuladosToolStripMenuItem.Click
        Try
            reporteDesgloseDeCoborsAnulados()
        Catch ex As Exception
            debugLog(ex, displayMessages)
        End Try
    End Sub
    ''' <summary>
    ''' Public so that it can be called from outside this form. It uses the shared Desde/Hasta
    ''' calendar sequence before asking oLoans for the cancelled-payments breakdown.
    ''' </summary>
    Public Sub reporteDesgloseDeCoborsAnulados()
        Try
            Dim start As Date = oLoans.currentDate.Date
            Dim endx As Date = oLoans.currentDate.Date
            Using pickerDesde As New frmCalendar(oConfig, oLoans.currentTime)
            pickerDesde.Top = getcurPoint().Y
            pickerDesde.Left = getcurPoint().X
            oConfig.calendarTopText = "Desde "
            pickerDesde.ShowDialog()
            If pickerDesde.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate Then start = oConfig.selectedDate
            End If
            oConfig.calendarTopText = "Hasta "
            pickerDesde.setHasta = True
            pickerDesde.ShowDialog()
            If pickerDesde.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate Then endx = oConfig.selectedDate
            End If
            End Using
            oConfig.calendarTopText = ""
            Me.Refresh()
            oLoans.DesgloseDeCobrosAnulados(start, endx, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Registers a mobile number for the demo, but only when the device parameters table has no
    ''' rows. If a row already exists, the user is told the number was added earlier.
    ''' </summary>
    Private Sub ActivarAppDEMOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivarAppDEMOToolStripMenuItem.Click
        Dim mobNume As String = Nothing
        Dim fLong As frmLongInput = Nothing
        Try
            ' Reloads the device parameters from the database into oLoans.spParametrosTable. The
            ' row count decides which branch runs.
            oLoans.spParametrosTable = oLoans.spParametrosTA.spDispositivosParametros
            If oLoans.spParametrosTable.Count = 0 Then
                ' When doUPdates is False, registration is skipped and the user is offered the
                ' purchase page instead.
                If doUPdates() Then
                    closefinconTray = True
                    oLoans.servNitorConnect()
                    MsgBox("Favor ingresar el número de móvil completo y sin guiones, espacios o paréntesis")
                    fLong = New frmLongInput
                    fLong.lblMonto.Text = "Móvil #"
                    fLong.Owner = Me
                    fLong.StartPosition = FormStartPosition.CenterParent
                    fLong.ShowDialog()
                    ' Cancelling the input dialog or answering No at the confirmation leaves the
                    ' sub before any database change is made.
                    If fLong.operacioCancelada Then
                        Exit Sub
                    Else
                        If MsgBox("Favor confirmar que el número " + fLong.txtPais.Text + " está correcto.", MsgBoxStyle.YesNo, "Confirmar Número") = vbNo Then
                            MsgBox("Favor intentarlo de nuevo.")
                            Exit Sub
                        Else
                            ' On a development machine the number is kept exactly as typed.
                            ' Otherwise formatCountryNumber formats it for the configured country
                            ' in oConfig.curPais.
                            If developingMachine Then
                                mobNume = fLong.txtPais.Text
                            Else
                                mobNume = formatCountryNumber(fLong.txtPais.Text, oConfig.curPais)
                            End If
                        End If
                    End If
                    ' Removes any earlier licence and transaction rows for this number so that the
                    ' insert below starts clean. Errors are only logged, so registration continues
                    ' even if nothing was there to delete.
                    Try
                        oLoans.spDBLicenceTA.spDeleteDBNameID(mobNume)
                        oLoans.spDBTransTA.spDeleteDBNameIDD(mobNume)
                    Catch ex As Exception
                        debugLog(ex)
                    End Try
                    ' Waits a quarter of a second between the deletes and the insert.
                    Threading.Thread.Sleep(250)
                    oLoans.spDBLicenceRow = oLoans.spDBLicenceTable.NewspDBLicenceRow()
                    With oLoans.spDBLicenceRow
                        .DBNameID = mobNume
                        .DBLicenceID = PresTentReg
                        .Estado = 54879616574L
                        .mobAuth = "<MOBILE_AUTH_KEY>"
                        ' The licence starts now and expires one year from now, both measured on
                        ' local time.
                        .FechaExpiracion = Now.AddYears(1)
                        .FechaInicial = Now
                    End With
                    ' The row is added to the in-memory table first. The TableAdapter Update then
                    ' writes it to the database.
                    oLoans.spDBLicenceTable.AddspDBLicenceRow(oLoans.spDBLicenceRow)
                    oLoans.spDBLicenceTA.Update(oLoans.spDBLicenceRow)
                    ' Stores the registered number under the ServidorConDemo parameter. A
                    ' parameter row then exists, so the next click on this menu shows the
                    ' already-added message.
                    oLoans.changeParametro(Parametros.ServidorConDemo, mobNume)
                    MsgBox("La implementación del móvil " + mobNume + " se ha completado satisfactoriamente." +
                           "  Favor esperar 5 minutos para iniciar conexión desde el móvil" + vbNewLine + vbNewLine +
                           "Para establecer conexión desde ProidR, comience la app, dele al ícono con la llave y el candado que se encuentra en la esquina de arriba a la derecha y luego ingrese el número tal y como se muestra en este mensaje para que lo registre." + vbNewLine + vbNewLine +
                           "Una vez termine el proceso de registrar el número, va a poder ingresar con su usuario y clave.")
                Else
                    If MsgBox("Antes de proceder debe activar el demo para poder utilizar ProidR con " + curPresTentType.ToString + vbNewLine +
                              "Si ya ha completado un contrato de compra, elija No y valla al menú Sistema arriba a la derecha y elija Activar Licencia." + vbNewLine +
                              "Si aún no ha completado un contrato de compra, elija Sí y proceda a completar uno y luego valla al menú Sistema arriba a la derecha y elija Activar Licencia." + vbNewLine + vbNewLine +
                              "¿Desea comletar un contrato de compra?", MsgBoxStyle.YesNo, "ProidR DEMO") = vbYes Then
                        ' The store page opens in Explorer only when repName is Nothing.
                        If repName = Nothing Then
                            Shell("explorer.exe https://tienda.example/ComprarTalteNoOferta.aspx", AppWinStyle.NormalFocus, False)
                        End If
                    End If
                End If
            Else
                MsgBox("Número móvil para ProidR ya ha sido agregado.")
            End If
        Catch ex As Exception
            debugLog(ex)
            ' After a logged error, the helper executable in the ficontry folder under the
            ' application directory is started minimized, but only when doUPdates returns True.
            If doUPdates() Then
                Shell(My.Application.Info.DirectoryPath + "\ficontry\ficontry.exe", AppWinStyle.MinimizedFocus)
            End If
        End Try
    End Sub
    Private Sub oInicioControl_Load(sender As Object, e As EventArgs) Handles oInicioControl.Load

    End Sub
    Private Sub ProcesarPréstamoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarPréstamoToolStripMenuItem.Click
        Try
            ' The licence state returned by checkCurrentLicencia is compared with two fixed codes.
            ' The first code leads to the purchase offer and the second to the import. Any other
            ' value makes the click do nothing.
            If oPlanControl.checkCurrentLicencia = 6554365585456L Then
                If MsgBox("Las funciones de importación requieren la licencia. ¿Desea comprar una licencia para retirar esta restricción?", MsgBoxStyle.YesNo, "Importar") = vbYes Then
                    ' Each presTentType value opens its own purchase page. A type not listed here
                    ' opens nothing.
                    Select Case curPresTentType
                        Case presTentType.Prestren
                            Shell("Explorer.exe https://tienda.example/ComprarPresTentOferta.aspx", AppWinStyle.NormalFocus, False)
                        Case presTentType.ProidR
                            Shell("Explorer.exe https://tienda.example/ComprarTalteNoOferta.aspx", AppWinStyle.NormalFocus, False)
                        Case presTentType.Presterativa
                            Shell("Explorer.exe https://tienda.example/ComprarPresterativaOferta.aspx", AppWinStyle.NormalFocus, False)
                    End Select
                End If
            ElseIf oPlanControl.checkCurrentLicencia = 547626865897L Then
                ' The importer gets the loan data access, this form and nombreEmpresa. It is set
                ' up before the file dialog, so it is discarded if the user cancels.
                Dim oimp As New importarDatos(oLoans.oLoans, Me, nombreEmpresa)
                Dim selectFile As OpenFileDialog = Nothing
                selectFile = New OpenFileDialog
                selectFile.Multiselect = False
                selectFile.Title = "Procesar datos de Préstamos"
                selectFile.DefaultExt = "*.xls*"
                selectFile.CheckPathExists = True
                selectFile.CheckFileExists = True
                selectFile.Filter = "Excel|*.xls*|*.xlsx|*.*"
                ' If the dialog is cancelled, nothing is imported. An empty file name throws, and
                ' the Catch below logs that.
                If selectFile.ShowDialog = DialogResult.OK Then
                    If selectFile.FileName <> Nothing Then
                        oimp.FileLocation = selectFile.FileName
                        ' Each import gets a new coreCredits instance, set before the thread
                        ' starts so that procesarPrestamo can use it.
                        oimp.oCreditCore = New coreCredits
                        ' The import runs on a new thread kept in the importThread field. A second
                        ' import replaces that reference while the earlier thread may still be
                        ' running.
                        importThread = New Threading.Thread(AddressOf oimp.procesarPrestamo)
                        importThread.Start()
                    Else
                        Throw New Exception("Ningún archivo fue seleccionado.")
                    End If
                End If
            End If
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the embedded loan-processing spreadsheet template into an Imports folder under the
    ''' template directory and opens it with Explorer.
    ''' </summary>
    Private Sub ProcesarPréstamosExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarPréstamosExcelToolStripMenuItem.Click
        Dim tpath As String = Nothing
        Dim mPath As String = Nothing
        Try
            mPath = IOBase.templateDir + "\Imports"
            ' Creates the Imports folder the first time. The File.WriteAllBytes call below fails
            ' if the folder does not exist.
            If Not IO.Directory.Exists(mPath) Then IO.Directory.CreateDirectory(mPath)
            tpath = mPath + "\ProcesarPrestamos.xls"
            ' WriteAllBytes overwrites any existing copy, so the user always gets a fresh template
            ' and any edits saved in that file are lost.
            IO.File.WriteAllBytes(tpath, FileResources.procesarPrestamos)
            ' The path is wrapped in quotes so that folders with spaces reach Explorer as a single
            ' argument.
            Shell("Explorer.exe """ + tpath + """", AppWinStyle.NormalFocus)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
End Class
