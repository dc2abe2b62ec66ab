' Menu handlers on the main loan form. Most of them collect a date range, and for some reports a
' branch code or an employee, then ask oLoans for the matching loan breakdown. Each report handler
' defaults both dates to the current date, shows one frmCalendar twice for the start and end
' picks, and reads the choices back from the shared oConfig. It then prompts for any extra input
' and calls oLoans. The form also handles font resizing through frmSize events, system
' registration through a new DataBase object, backup status messages, and showing frmEnableDebug.
' oConfig and oDataBase are shared state that several handlers overwrite.
Imports CoreBase
Imports Config
Imports CoreDB
Imports coreTypes
Imports ProBase
Imports Debug
Imports DocPortes
Imports Documentos
Imports coreTech
Imports loanBase
Imports PresTion
Imports Respaldos

Partial Public Class frmPresTent
    Inherits Form



    ''' <summary>
    ''' Asks for a start and end date and runs oLoans.DesgloseDePrestamosGestionados for the
    ''' signed-in employee's office, cargo and ID; cancelling either calendar pick stops before the
    ''' report is built.
    ''' </summary>
    Private Sub GeneralesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GeneralesToolStripMenuItem.Click
        Try
            ' Both ends default to the date part of oLoans.currentDate, so if the calendar reports
            ' no selection the range collapses to a single day; a current value carrying 14:30
            ' becomes 00:00 of that same day.
            Dim dDate As DateTime = CDate(oLoans.currentDate).Date
            Dim hDate As DateTime = CDate(oLoans.currentDate).Date
            ' One calendar instance serves both picks; Using disposes it when both dialogs are
            ' done, including on the early Exit Sub paths.
            Using curmyCalendar As frmCalendar = New frmCalendar(oConfig, oLoans.currentTime)
            curmyCalendar.Top = getcurPoint.Y
            curmyCalendar.Left = getcurPoint.X
            ' The caption lives on the shared oConfig rather than on the dialog; it is switched to
            ' "Hasta " before the second showing and cleared once both picks are read.
            oConfig.calendarTopText = "Desde "
            curmyCalendar.ShowDialog()
            ' The cancel flag is read from the dialog right after it closes; returning here skips
            ' the report entirely and nothing is logged.
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            ' The result comes back through oConfig, not the dialog: selectedDate is used only
            ' when selectedaDate is set, otherwise dDate keeps its current-date default.
            If oConfig.selectedaDate Then dDate = CDate(oConfig.selectedDate)
            oConfig.calendarTopText = "Hasta "
            ' setHasta is turned on for the same instance before it is shown again, so the second
            ' showing is the end-date pick.
            curmyCalendar.setHasta = True
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            ' Read after the Using block has closed, which works because the end date is held on
            ' oConfig rather than on the disposed calendar.
            If oConfig.selectedaDate Then hDate = CDate(oConfig.selectedDate)
            ' Clearing the caption keeps the "Hasta " text from carrying over to the next calendar
            ' opened with this oConfig.
            oConfig.calendarTopText = ""
            Me.Refresh()
            ' The report is scoped by the signed-in employee's office, cargo and ID taken from
            ' oConfig, not by any choice made in this handler.
            oLoans.DesgloseDePrestamosGestionados(dDate, hDate, oConfig.curEmpleadoOficinaID, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Same two-step date pick as the handler above, but the range goes to
    ''' oLoans.DesgloseDePrestamosSaldados.
    ''' </summary>
    Private Sub GeneralesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles GeneralesToolStripMenuItem1.Click

        Try
            Dim dDate As DateTime = CDate(oLoans.currentDate).Date
            Dim hDate As DateTime = CDate(oLoans.currentDate).Date
            Using curmyCalendar As frmCalendar = New frmCalendar(oConfig, oLoans.currentTime)
            curmyCalendar.Top = getcurPoint.Y
            curmyCalendar.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            ' selectedDate is assigned here without CDate, relying on VB's implicit conversion to
            ' DateTime.
            If oConfig.selectedaDate Then dDate = oConfig.selectedDate
            oConfig.calendarTopText = "Hasta "
            curmyCalendar.setHasta = True
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            If oConfig.selectedaDate Then hDate = oConfig.selectedDate
            oConfig.calendarTopText = ""
            Me.Refresh()
            oLoans.DesgloseDePrestamosSaldados(dDate, hDate,
                                      oConfig.curEmpleadoOficinaID, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Date range first, then a three-character branch code typed into frmInput, then
    ''' oLoans.DesgloseDePrestamosSucursal for that code; the report is requested inside the Using
    ''' block, after the calendar's last use.
    ''' </summary>
    Private Sub SucusalesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SucusalesToolStripMenuItem.Click
        Try
            Dim dDate As DateTime = CDate(oLoans.currentDate).Date
            Dim hDate As DateTime = CDate(oLoans.currentDate).Date
            Using curmyCalendar As frmCalendar = New frmCalendar(oConfig, oLoans.currentTime)
            Dim oInput As frmInput = New frmInput()
            Dim aidSucursal As Integer = 0
            curmyCalendar.Top = getcurPoint.Y
            curmyCalendar.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then dDate = CDate(oConfig.selectedDate)
            oConfig.calendarTopText = "Hasta "
            curmyCalendar.setHasta = True
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then hDate = CDate(oConfig.selectedDate)
            oConfig.calendarTopText = ""

            ' frmInput serves as a generic single-field prompt; relabelling lblMonto to
            ' "SucursalID" is what makes it ask for a branch code.
            oInput.lblMonto.Text = "SucursalID"
            oInput.Owner = Me
            oInput.ShowDialog()
            If oInput.operacioCancelada = True Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            ' Validation passes only when the text is non-empty, exactly three characters long and
            ' parses as an Integer; each failure throws the same message, which lands in this
            ' handler's Catch and goes to debugLog, so no report is requested. Comparing a String
            ' with Nothing in VB also treats "" as Nothing, so an empty box fails here.
            If oInput.txtMonto.Text <> Nothing Then
                If oInput.txtMonto.Text.Length = 3 Then
                    ' Examples: "007" passes and parses to 7, "07" fails on length, "0A7" fails
                    ' the parse; because Integer.TryParse accepts a leading sign and surrounding
                    ' white space, "-12" or " 12" also pass.
                    If Not Integer.TryParse(oInput.txtMonto.Text, aidSucursal) Then
                        Throw New Exception("Favor de revisar el código de la Sucursal.")
                    End If
                Else
                    Throw New Exception("Favor de revisar el código de la Sucursal.")
                End If
            Else
                Throw New Exception("Favor de revisar el código de la Sucursal.")
            End If

            Me.Refresh()
            ' The raw text, leading zeros included, is what the report receives; aidSucursal only
            ' serves the parse check above.
            oLoans.DesgloseDePrestamosSucursal(dDate, hDate, oInput.txtMonto.Text,
                                      oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
            End Using
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same date and branch-code flow as SucusalesToolStripMenuItem_Click, differing only in
    ''' calling oLoans.DesgloseDePrestamosSaldadosSucursal.
    ''' </summary>
    Private Sub SucursalesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SucursalesToolStripMenuItem.Click
        Try
            Dim dDate As DateTime = CDate(oLoans.currentDate).Date
            Dim hDate As DateTime = CDate(oLoans.currentDate).Date
            Using curmyCalendar As frmCalendar = New frmCalendar(oConfig, oLoans.currentTime)
            Dim oInput As frmInput = New frmInput()
            Dim aidSucursal As Integer = 0
            curmyCalendar.Top = getcurPoint.Y
            curmyCalendar.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then dDate = CDate(oConfig.selectedDate)
            oConfig.calendarTopText = "Hasta "
            curmyCalendar.setHasta = True
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then hDate = CDate(oConfig.selectedDate)
            oConfig.calendarTopText = ""

            oInput.lblMonto.Text = "SucursalID"
            oInput.Owner = Me
            oInput.ShowDialog()
            If oInput.operacioCancelada = True Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            If oInput.txtMonto.Text <> Nothing Then
                If oInput.txtMonto.Text.Length = 3 Then
                    If Not Integer.TryParse(oInput.txtMonto.Text, aidSucursal) Then
                        Throw New Exception("Favor de revisar el código de la Sucursal.")
                    End If
                Else
                    Throw New Exception("Favor de revisar el código de la Sucursal.")
                End If
            Else
                Throw New Exception("Favor de revisar el código de la Sucursal.")
            End If

            Me.Refresh()
            oLoans.DesgloseDePrestamosSaldadosSucursal(dDate, hDate, oInput.txtMonto.Text,
                                      oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
            End Using
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Date range, then an employee chosen from frmItemList, then
    ''' oLoans.DesgloseDePrestamosPorEmpleado for that employee; the cargo passed still comes from
    ''' the signed-in employee in oConfig.
    ''' </summary>
    Private Sub EncargadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EncargadoToolStripMenuItem.Click
        Try
            ' The list is built before any dialog runs, from oLoans.coreDataCopy with the
            ' Empleados loading option, and is shown only after both dates are picked.
            Dim oList As frmItemList = New frmItemList(oLoans.coreDataCopy, oConfig, loadingOption.Empleados)
            Dim dDate As DateTime = CDate(oLoans.currentDate).Date
            Dim hDate As DateTime = CDate(oLoans.currentDate).Date
            Using curmyCalendar As frmCalendar = New frmCalendar(oConfig, oLoans.currentTime)
            curmyCalendar.Top = getcurPoint.Y
            curmyCalendar.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then dDate = oConfig.selectedDate
            oConfig.calendarTopText = "Hasta "
            curmyCalendar.setHasta = True
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            If oConfig.selectedaDate Then hDate = oConfig.selectedDate
            oConfig.calendarTopText = ""
            Me.Refresh()
            oList.Owner = Me
            oList.ShowDialog()
            If oList.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            ' A selection counts only when individualID differs from Nothing; for a numeric ID
            ' this also rejects zero, and the handler then ends quietly with neither a report nor
            ' a message.
            If oList.individualID <> Nothing Then
                ' paraGerente is set on the form just before the report call and is not reset
                ' here, so it stays True after this handler returns.
                paraGerente = True
                ' The chosen employee's name takes the third argument and their individualID the
                ' last, where the general reports pass the office ID and the signed-in employee
                ' ID.
                oLoans.DesgloseDePrestamosPorEmpleado(dDate, hDate, oList.individualName,
                                      oConfig.curEmpleadoCargo, oList.individualID)
            End If
        Catch ex As Exception
            ' Unlike the date-only and branch handlers, this one logs under
            ' curConf.displayMessages.
            debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Employee variant that calls oLoans.DesgloseDePrestamosSaldadosPorEmpleado; flow, selection
    ''' check and the paraGerente flag match EncargadoToolStripMenuItem_Click.
    ''' </summary>
    Private Sub EncargadoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EncargadoToolStripMenuItem1.Click
        Try
            Dim oList As frmItemList = New frmItemList(oLoans.coreDataCopy, oConfig, loadingOption.Empleados)
            Dim dDate As DateTime = CDate(oLoans.currentDate).Date
            Dim hDate As DateTime = CDate(oLoans.currentDate).Date
            Using curmyCalendar As frmCalendar = New frmCalendar(oConfig, oLoans.currentTime)
            curmyCalendar.Top = getcurPoint.Y
            curmyCalendar.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then dDate = oConfig.selectedDate
            oConfig.calendarTopText = "Hasta "
            curmyCalendar.setHasta = True
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            If oConfig.selectedaDate Then hDate = oConfig.selectedDate
            oConfig.calendarTopText = ""
            Me.Refresh()
            oList.Owner = Me
            oList.ShowDialog()
            If oList.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            If oList.individualID <> Nothing Then
                paraGerente = True
                oLoans.DesgloseDePrestamosSaldadosPorEmpleado(dDate, hDate, oList.individualName,
                                                  oConfig.curEmpleadoCargo, oList.individualID)
            End If
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Date-only variant sending the range, with the signed-in employee's office, cargo and ID, to
    ''' oLoans.DesgloseDePrestamos.
    ''' </summary>
    Private Sub GeneralesToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles GeneralesToolStripMenuItem2.Click
        Try
            Dim dDate As DateTime = CDate(oLoans.currentDate).Date
            Dim hDate As DateTime = CDate(oLoans.currentDate).Date
            Using curmyCalendar As frmCalendar = New frmCalendar(oConfig, oLoans.currentTime)
            curmyCalendar.Top = getcurPoint.Y
            curmyCalendar.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then dDate = CDate(oConfig.selectedDate)
            oConfig.calendarTopText = "Hasta "
            curmyCalendar.setHasta = True
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            If oConfig.selectedaDate Then hDate = CDate(oConfig.selectedDate)
            oConfig.calendarTopText = ""
            Me.Refresh()
            oLoans.DesgloseDePrestamos(dDate, hDate, oConfig.curEmpleadoOficinaID, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Branch-code variant that sends the validated three-character code to
    ''' oLoans.DesgloseDePrestamosSucursalTodos; the checks on the code are identical to those in
    ''' the other branch handlers.
    ''' </summary>
    Private Sub SucursalesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SucursalesToolStripMenuItem1.Click
        Try
            Dim dDate As DateTime = CDate(oLoans.currentDate).Date
            Dim hDate As DateTime = CDate(oLoans.currentDate).Date
            Using curmyCalendar As frmCalendar = New frmCalendar(oConfig, oLoans.currentTime)
            Dim oInput As frmInput = New frmInput()
            Dim aidSucursal As Integer = 0
            curmyCalendar.Top = getcurPoint.Y
            curmyCalendar.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then dDate = CDate(oConfig.selectedDate)
            oConfig.calendarTopText = "Hasta "
            curmyCalendar.setHasta = True
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then hDate = CDate(oConfig.selectedDate)
            oConfig.calendarTopText = ""

            oInput.lblMonto.Text = "SucursalID"
            oInput.Owner = Me
            oInput.ShowDialog()
            If oInput.operacioCancelada = True Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            If oInput.txtMonto.Text <> Nothing Then
                If oInput.txtMonto.Text.Length = 3 Then
                    If Not Integer.TryParse(oInput.txtMonto.Text, aidSucursal) Then
                        Throw New Exception("Favor de revisar el código de la Sucursal.")
                    End If
                Else
                    Throw New Exception("Favor de revisar el código de la Sucursal.")
                End If
            Else
                Throw New Exception("Favor de revisar el código de la Sucursal.")
            End If

            Me.Refresh()
            oLoans.DesgloseDePrestamosSucursalTodos(dDate, hDate, oInput.txtMonto.Text,
                                      oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
            End Using
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Employee variant that calls oLoans.DesgloseDeTodosPrestamosPorEmpleado after the same date
    ''' and list selection steps.
    ''' </summary>
    Private Sub EncargadoToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles EncargadoToolStripMenuItem2.Click
        Try
            Dim oList As frmItemList = New frmItemList(oLoans.coreDataCopy, oConfig, loadingOption.Empleados)
            Dim dDate As DateTime = CDate(oLoans.currentDate).Date
            Dim hDate As DateTime = CDate(oLoans.currentDate).Date
            Using curmyCalendar As frmCalendar = New frmCalendar(oConfig, oLoans.currentTime)
            curmyCalendar.Top = getcurPoint.Y
            curmyCalendar.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            If oConfig.selectedaDate Then dDate = oConfig.selectedDate
            oConfig.calendarTopText = "Hasta "
            curmyCalendar.setHasta = True
            curmyCalendar.ShowDialog()
            If curmyCalendar.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using
            If oConfig.selectedaDate Then hDate = oConfig.selectedDate
            oConfig.calendarTopText = ""
            Me.Refresh()
            oList.Owner = Me
            oList.ShowDialog()
            If oList.operacionCancelada = True Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If
            If oList.individualID <> Nothing Then
                paraGerente = True
                oLoans.DesgloseDeTodosPrestamosPorEmpleado(dDate, hDate, oList.individualName,
                                      oConfig.curEmpleadoCargo, oList.individualID)
            End If
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Shows frmEnableDebug modally; any exception from it is swallowed without logging.
    ''' </summary>
    Private Sub ParticiparEnMejorarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ParticiparEnMejorarToolStripMenuItem.Click
        Try
            Dim oDebug As frmEnableDebug = New frmEnableDebug()
            oDebug.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs oDataBase.exportarConfiguracion; on failure the error is logged and oDataBase is
    ''' reassigned from oLogin.oDataBase.oData, so later calls on this form use that object.
    ''' </summary>
    Private Sub ProcesarCódigoToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            oDataBase.exportarConfiguracion()
        Catch ex As Exception
            debugLog(ex, True, Nothing)
            ' If the reassignment itself throws, the error is ignored and oDataBase keeps whatever
            ' it held before.
            Try
                oDataBase = oLogin.oDataBase.oData
            Catch exx As Exception

            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Declared WithEvents at form level so cambiarFont below can handle the cambiarFont event of
    ''' frmSize while the size dialog is open.
    ''' </summary>
    Private WithEvents oFrmSize As frmSize
    Private Sub CambiarTamañoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambiarTamañoToolStripMenuItem.Click
        Try
            ' frmSize receives the current Font; each click creates a new instance that replaces
            ' the previous one in this field.
            oFrmSize = New frmSize(Me.Font)
            oFrmSize.ShowDialog()
            ' After the dialog closes the size is taken from curConf.presTentWindowsSize, not from
            ' the last event, so the stored setting decides the final font; the font family is
            ' kept.
            Me.Font = New System.Drawing.Font(Me.Font.FontFamily, curConf.presTentWindowsSize)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Applies each size that frmSize raises as a new Font in the current family, so the form
    ''' resizes while the dialog is still open.
    ''' </summary>
    Private Sub cambiarFont(fontSize As Integer) Handles oFrmSize.cambiarFont
        Try
            Me.Font = New System.Drawing.Font(Me.Font.FontFamily, fontSize)
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Registration runs only on the installation PC. It settles the installation ID and has the
    ''' user confirm company data in frmEmpresa. It then asks for an email address, replaces
    ''' oDataBase with a new DataBase object and calls registrarEmpresa with that address. Any
    ''' exception along the way goes to debugLog.
    ''' </summary>
    Private Sub registrarSistema()
        Dim InstaID As Integer = 0
        Dim curEmailAddress As String = Nothing
        Try
            ' On any other PC the user only gets a message and nothing is changed.
            If curConf.InstallationSystem Then
                If curConf.demoSystem = True Then
                    MsgBox("Favor editar sus datos de empresa correctamente o crear una nueva empresa con sus datos correctos.")
                Else
                    MsgBox("Proceda a revisar los datos de su empresa para completar la registración", 0, "Registrar " & curConf.curPresTentType.ToString)
                End If
                ' The stored InstalacionID parameter is used when it parses as an Integer;
                ' otherwise the ID comes from oDataBase.retrieveInstalacionID and is written back
                ' with changeParametro, so the next run finds it.
                If Not Integer.TryParse(oLoans.spParametrosTA.spParametroID(Parametros.InstalacionID), InstaID) Then
                    InstaID = oDataBase.retrieveInstalacionID
                    oLoans.changeParametro(Parametros.InstalacionID, InstaID)
                End If
                Try
                    ' Company confirmation runs only for IDs below 1000: a stored 512 calls
                    ' confirmarEmpresa, while 1500 skips it. Errors from this call are ignored, so
                    ' the company dialog below still appears.
                    If InstaID < 1000 Then
                        oDataBase.confirmarEmpresa(oLoans.spInstalacionRow, oConfig)
                    End If
                Catch ex As Exception
                End Try
                ' frmEmpresa is opened on the stored EmpresaID in confirm mode with the company
                ' name read-only; how it closes is not checked, so the flow continues either way.
                Dim oFrmEmpresa As ProBase.frmEmpresa = New frmEmpresa(oConfig, oLoans.spParametrosTA.spParametroID(Parametros.EmpresaID), oDataBase)
                oFrmEmpresa.lnkCrearEmpresa.Text = "Confirmar Datos"
                oFrmEmpresa.nuevaEmpresa = False
                oFrmEmpresa.StartPosition = FormStartPosition.CenterParent
                oFrmEmpresa.txtEmpresa.ReadOnly = True
                oFrmEmpresa.Owner = Me
                oFrmEmpresa.confirmarDatos = True
                oFrmEmpresa.ShowDialog()
                ' The email typed in the company form is kept to pre-fill the next prompt.
                curEmailAddress = oFrmEmpresa.txtEmail.Text
                ' oLoans.createInstances is called before the email prompt reads addresses through
                ' spEmailTA.
                oLoans.createInstances()
                Dim ofrmEmailInput As frmEmailInput = New frmEmailInput()
                ' The autocomplete list gets whatever spEmailAddressActiva returns for these
                ' arguments, alongside the pre-filled company email.
                ofrmEmailInput.txtEmail.AutoCompleteCustomSource.Add(oLoans.spEmailTA.spEmailAddressActiva(1, 2, 2))
                ofrmEmailInput.Owner = Me
                ofrmEmailInput.txtEmail.Text = curEmailAddress
                ofrmEmailInput.ShowDialog()
                ' A blank address ends registration with a message; "" counts as Nothing in this
                ' comparison, so clearing the box is enough to stop.
                If ofrmEmailInput.txtEmail.Text = Nothing Then
                    MsgBox(curConf.curPresTentType.ToString & " no pudo ser registrado.", 0, Nothing)
                    Exit Sub
                End If
                statusText.Text = "Registrando su copia de " & curConf.curPresTentType.ToString & " con Evrifen Inc. Favor esperar un momento...."
                ' oDataBase is replaced for the rest of the form's life by a DataBase built from
                ' oConfig.dbConnect and oConfig.curPresTentCon, and registrarEmpresa is then
                ' called on it.
                oDataBase = New DataBase("<REGISTRATION_KEY>", oConfig.dbConnect, oConfig.curPresTentCon)
                ' Only a True result updates the status bar; on False the in-progress message
                ' stays and no error is shown.
                If oDataBase.registrarEmpresa(ofrmEmailInput.txtEmail.Text) Then
                    statusText.Text = "La registración ha terminado satisfactoriamente."
                End If
            Else
                MsgBox("La registración de " & curConf.curPresTentType.ToString & " sólo se puede hacer desde la PC principal")
            End If
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Wrapper for the registration flow; registrarSistema already sends its own errors to
    ''' debugLog.
    ''' </summary>
    Private Sub RegistrarPresTentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistrarPresTentToolStripMenuItem.Click
        Try
            registrarSistema()
        Catch ex As Exception
            debugLog(ex, True, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Handles oRespaldo.statusMessage: each message is written to the status bar and tmrBackup is
    ''' enabled; errors here are logged with False rather than True as elsewhere.
    ''' </summary>
    Private Sub backupStatus(msg As String) Handles oRespaldo.statusMessage
        Try
            statusText.Text = msg
            tmrBackup.Enabled = True
        Catch ex As Exception
            debugLog(ex, False, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Runs respaldarDatos; any exception is swallowed without logging.
    ''' </summary>
    Private Sub RespaldarDatosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RespaldarDatosToolStripMenuItem.Click
        Try
            respaldarDatos()
        Catch ex As Exception

        End Try
    End Sub
End Class
