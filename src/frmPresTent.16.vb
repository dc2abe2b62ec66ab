' Handles the form's import menu items, the support-information item, device removal and the
' backup timer. Each template item writes an embedded spreadsheet from FileResources into an
' "Imports" folder under templateDir and opens it with Explorer. Each import item creates a
' loanBase.importarDatos over oLoans.oLoans, this form and nombreEmpresa, asks for a spreadsheet,
' stores its path in FileLocation and runs one Importar method on a new thread kept in
' importThread. The cuotas, moras, costos and seguros imports first check
' oPlanControl.checkCurrentLicencia against two fixed values. The backup timer counts ticks in
' backupMinutes and uses oConfig.respaldadoDate to decide when respaldarDatos runs.
Imports System.IO
Imports System.Threading

Imports System.Windows.Forms

Imports CoreDB
Imports CoreBase
Imports coreTech
Imports coreTypes
Imports PresTion
Imports Declarations
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports ProBase
Imports Config
Imports Documentos
Imports Debug
Imports DocPortes


Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the Cuotas template and opens it. Every template handler below follows this same
    ''' pattern with a different resource and file name.
    ''' </summary>
    Private Sub ToolStripMenuItem19_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem19.Click

        Dim fileName As String = Nothing
        Dim path As String = Nothing
        Try
            ' The folder is created first so the file can be written; without it WriteAllBytes
            ' would throw because the directory does not exist.
            path = templateDir & "\" & "Imports"
            If Directory.Exists(path) = False Then
                Directory.CreateDirectory(path)
            End If
            fileName = path & "\" & "Cuotas.xls"
            ' WriteAllBytes replaces any file of the same name, so a template the user edited in
            ' this folder is overwritten every time the item is clicked.
            Call File.WriteAllBytes(fileName, FileResources.Cuotas)
            ' The path is wrapped in quotes so a folder with spaces stays one argument to
            ' Explorer; Shell returns without waiting for the file to open.
            Call Shell("Explorer.exe """ & fileName & """", vbNormalFocus)
        Catch ex As Exception
            ' Any failure while creating the folder, writing or launching goes only to debugLog;
            ' the user gets no message from this handler.
            Call debugLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Starts a cuotas import, but only for one specific license result; moras, costos and seguros
    ''' repeat this gate with other titles and methods.
    ''' </summary>
    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click

        Try
            ' checkCurrentLicencia is evaluated again at the second test, and a result that
            ' matches neither fixed value makes the handler do nothing at all.
            If oPlanControl.checkCurrentLicencia = 6554365585456 Then
                If MsgBox("Las funciones de importación requieren la licencia. ¿Desea comprar una licencia para retirar esta restricción?", vbYesNo, "Importar") = MsgBoxResult.Yes Then
                    ' presentationID picks which purchase page Explorer opens; a value not listed
                    ' here opens nothing.
                    Select Case presentationID
                        Case version.presTENT
                            Call Shell("Explorer.exe https://store.example/ComprarPresTentOferta.aspx", vbNormalFocus)
                        Case version.TalteNo
                            Call Shell("Explorer.exe https://store.example/ComprarTalteNoOferta.aspx", vbNormalFocus)
                        Case version.presTENTEficiente
                            Call Shell("Explorer.exe https://store.example/ComprarPresterativaOferta.aspx", vbNormalFocus)

                    End Select

                End If
                ' The handler leaves here whatever the answer to the prompt, so the import never
                ' runs under this license result.
                Exit Sub
            End If

            If oPlanControl.checkCurrentLicencia = 547626865897 Then
                ' The importer is built before the dialog is shown, so it is created even when the
                ' user then cancels.
                Dim importarCuotas As New loanBase.importarDatos(Me.oLoans.oLoans, Me, nombreEmpresa)
                Dim openFileDialog1 As New OpenFileDialog()
                openFileDialog1 = Nothing
                openFileDialog1 = New OpenFileDialog()
                openFileDialog1.Multiselect = False
                openFileDialog1.Title = "Importar datos de cuotas"
                openFileDialog1.DefaultExt = "*.xls*"
                openFileDialog1.CheckPathExists = True
                openFileDialog1.CheckFileExists = True
                openFileDialog1.Filter = "Excel|*.xls*|*.xlsx|*.*"
                ' Cancelling the dialog skips the import silently. An empty file name instead
                ' throws into the Catch below, where it only reaches debugLog.
                If openFileDialog1.ShowDialog() = DialogResult.OK Then
                    If openFileDialog1.FileName <> Nothing Then
                        importarCuotas.FileLocation = openFileDialog1.FileName
                        ' The import runs off the UI thread, so this handler returns at once.
                        ' importThread is simply reassigned, and earlier import threads are not
                        ' stopped here.
                        importThread = New System.Threading.Thread(AddressOf importarCuotas.ImportarCuotas)
                        importThread.Start()
                    Else
                        Throw New Exception("Ningún archivo fue seleccionado.")
                    End If
                End If

            End If
        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the Moras template and opens it.
    ''' </summary>
    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click

        Dim fileName As String = Nothing
        Dim path As String = Nothing
        Try
            path = templateDir & "\" & "Imports"
            If Directory.Exists(path) = False Then
                Directory.CreateDirectory(path)
            End If
            fileName = path & "\" & "Moras.xls"
            Call File.WriteAllBytes(fileName, FileResources.Moras)
            Call Shell("Explorer.exe """ & fileName & """", vbNormalFocus)
        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Starts a moras import behind the same license gate as the cuotas import.
    ''' </summary>
    Private Sub ToolStripMenuItem23_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem23.Click

        Try
            If oPlanControl.checkCurrentLicencia = 6554365585456 Then
                If MsgBox("Las funciones de importación requieren la licencia. ¿Desea comprar una licencia para retirar esta restricción?", vbYesNo, "Importar") = MsgBoxResult.Yes Then
                    Select Case presentationID
                        Case version.presTENT
                            Call Shell("Explorer.exe https://store.example/ComprarPresTentOferta.aspx", vbNormalFocus)
                        Case version.TalteNo
                            Call Shell("Explorer.exe https://store.example/ComprarTalteNoOferta.aspx", vbNormalFocus)
                        Case version.presTENTEficiente
                            Call Shell("Explorer.exe https://store.example/ComprarPresterativaOferta.aspx", vbNormalFocus)

                    End Select

                End If
                Exit Sub
            End If

            If oPlanControl.checkCurrentLicencia = 547626865897 Then
                Dim importarDatos As New loanBase.importarDatos(Me.oLoans.oLoans, Me, nombreEmpresa)
                Dim openFileDialog1 As New OpenFileDialog()
                openFileDialog1 = Nothing
                openFileDialog1 = New OpenFileDialog()
                openFileDialog1.Multiselect = False
                openFileDialog1.Title = "Importar datos de moras"
                openFileDialog1.DefaultExt = "*.xls*"
                openFileDialog1.CheckPathExists = True
                openFileDialog1.CheckFileExists = True
                openFileDialog1.Filter = "Excel|*.xls*|*.xlsx|*.*"
                If openFileDialog1.ShowDialog() = DialogResult.OK Then
                    If openFileDialog1.FileName <> Nothing Then
                        importarDatos.FileLocation = openFileDialog1.FileName
                        ' The moras import runs on its own thread through ImportarMoras.
                        importThread = New System.Threading.Thread(AddressOf importarDatos.ImportarMoras)
                        importThread.Start()
                    Else
                        Throw New Exception("Ningún archivo fue seleccionado.")
                    End If
                End If

            End If
        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Writes the Costos template and opens it.
    ''' </summary>
    Private Sub ToolStripMenuItem25_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem25.Click

        Dim fileName As String = Nothing
        Dim path As String = Nothing
        Try
            path = templateDir & "\" & "Imports"
            If Directory.Exists(path) = False Then
                Directory.CreateDirectory(path)
            End If
            fileName = path & "\" & "Costos.xls"
            Call File.WriteAllBytes(fileName, FileResources.Costos)
            Call Shell("Explorer.exe """ & fileName & """", vbNormalFocus)
        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Starts a costos import behind the same license gate.
    ''' </summary>
    Private Sub ToolStripMenuItem26_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem26.Click

        Try
            If oPlanControl.checkCurrentLicencia = 6554365585456 Then
                If MsgBox("Las funciones de importación requieren la licencia. ¿Desea comprar una licencia para retirar esta restricción?", vbYesNo, "Importar") = MsgBoxResult.Yes Then
                    Select Case presentationID
                        Case version.presTENT
                            Call Shell("Explorer.exe https://store.example/ComprarPresTentOferta.aspx", vbNormalFocus)
                        Case version.TalteNo
                            Call Shell("Explorer.exe https://store.example/ComprarTalteNoOferta.aspx", vbNormalFocus)
                        Case version.presTENTEficiente
                            Call Shell("Explorer.exe https://store.example/ComprarPresterativaOferta.aspx", vbNormalFocus)

                    End Select

                End If
                Exit Sub
            End If

            If oPlanControl.checkCurrentLicencia = 547626865897 Then
                Dim importarDatos As New loanBase.importarDatos(Me.oLoans.oLoans, Me, nombreEmpresa)
                Dim openFileDialog1 As New OpenFileDialog()
                openFileDialog1 = Nothing
                openFileDialog1 = New OpenFileDialog()
                openFileDialog1.Multiselect = False
                openFileDialog1.Title = "Importar datos de costos"
                openFileDialog1.DefaultExt = "*.xls*"
                openFileDialog1.CheckPathExists = True
                openFileDialog1.CheckFileExists = True
                openFileDialog1.Filter = "Excel|*.xls*|*.xlsx|*.*"
                If openFileDialog1.ShowDialog() = DialogResult.OK Then
                    If openFileDialog1.FileName <> Nothing Then
                        importarDatos.FileLocation = openFileDialog1.FileName
                        ' The costos import runs on its own thread through ImportarCostos.
                        importThread = New System.Threading.Thread(AddressOf importarDatos.ImportarCostos)
                        importThread.Start()
                    Else
                        Throw New Exception("Ningún archivo fue seleccionado.")
                    End If
                End If

            End If
        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the Seguros template and opens it.
    ''' </summary>
    Private Sub ToolStripMenuItem28_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem28.Click

        Dim fileName As String = Nothing
        Dim path As String = Nothing
        Try
            path = templateDir & "\" & "Imports"
            If Directory.Exists(path) = False Then
                Directory.CreateDirectory(path)
            End If
            fileName = path & "\" & "Seguros.xls"
            Call File.WriteAllBytes(fileName, FileResources.Seguros)
            Call Shell("Explorer.exe """ & fileName & """", vbNormalFocus)
        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Starts a seguros import behind the same license gate.
    ''' </summary>
    Private Sub ToolStripMenuItem29_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem29.Click

        Try
            If oPlanControl.checkCurrentLicencia = 6554365585456 Then
                If MsgBox("Las funciones de importación requieren la licencia. ¿Desea comprar una licencia para retirar esta restricción?", vbYesNo, "Importar") = MsgBoxResult.Yes Then
                    Select Case presentationID
                        Case version.presTENT
                            Call Shell("Explorer.exe https://store.example/ComprarPresTentOferta.aspx", vbNormalFocus)
                        Case version.TalteNo
                            Call Shell("Explorer.exe https://store.example/ComprarTalteNoOferta.aspx", vbNormalFocus)
                        Case version.presTENTEficiente
                            Call Shell("Explorer.exe https://store.example/ComprarPresterativaOferta.aspx", vbNormalFocus)

                    End Select

                End If
                Exit Sub
            End If

            If oPlanControl.checkCurrentLicencia = 547626865897 Then
                Dim importarDatos As New loanBase.importarDatos(Me.oLoans.oLoans, Me, nombreEmpresa)
                Dim openFileDialog1 As New OpenFileDialog()
                openFileDialog1 = Nothing
                openFileDialog1 = New OpenFileDialog()
                openFileDialog1.Multiselect = False
                openFileDialog1.Title = "Importar datos de seguros"
                openFileDialog1.DefaultExt = "*.xls*"
                openFileDialog1.CheckPathExists = True
                openFileDialog1.CheckFileExists = True
                openFileDialog1.Filter = "Excel|*.xls*|*.xlsx|*.*"
                If openFileDialog1.ShowDialog() = DialogResult.OK Then
                    If openFileDialog1.FileName <> Nothing Then
                        importarDatos.FileLocation = openFileDialog1.FileName
                        ' The seguros import runs on its own thread through ImportarSeguros.
                        importThread = New System.Threading.Thread(AddressOf importarDatos.ImportarSeguros)
                        importThread.Start()
                    Else
                        Throw New Exception("Ningún archivo fue seleccionado.")
                    End If
                End If

            End If
        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the Pagos template and opens it.
    ''' </summary>
    Private Sub ToolStripMenuItem40_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem40.Click

        Dim fileName As String = Nothing
        Dim path As String = Nothing
        Try
            path = templateDir & "\" & "Imports"
            If Directory.Exists(path) = False Then
                Directory.CreateDirectory(path)
            End If
            fileName = path & "\" & "Pagos.xls"
            Call File.WriteAllBytes(fileName, FileResources.Pagos)
            Call Shell("Explorer.exe """ & fileName & """", vbNormalFocus)
        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Starts a payments import. Unlike the four gated imports, this one has no license check, so
    ''' it runs for any license result.
    ''' </summary>
    Private Sub ToolStripMenuItem41_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem41.Click

        Try

            Dim importarCuotas As New loanBase.importarDatos(Me.oLoans.oLoans, Me, nombreEmpresa)
            Dim openFileDialog1 As New OpenFileDialog()
            openFileDialog1 = Nothing
            openFileDialog1 = New OpenFileDialog()
            openFileDialog1.Multiselect = False
            openFileDialog1.Title = "Importar datos de pagos"
            openFileDialog1.DefaultExt = "*.xls*"
            openFileDialog1.CheckPathExists = True
            openFileDialog1.CheckFileExists = True
            openFileDialog1.Filter = "Excel|*.xls*|*.xlsx|*.*"
            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                If openFileDialog1.FileName <> Nothing Then
                    importarCuotas.FileLocation = openFileDialog1.FileName
                    ' ImportarPagos runs on a new thread, and importThread is overwritten in the
                    ' same way as in the other imports.
                    importThread = New System.Threading.Thread(AddressOf importarCuotas.ImportarPagos)
                    importThread.Start()
                Else
                    Throw New Exception("Ningún archivo fue seleccionado.")
                End If
            End If

        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the Nominas template and opens it.
    ''' </summary>
    Private Sub ToolStripMenuItem43_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem43.Click

        Dim fileName As String = Nothing
        Dim path As String = Nothing
        Try
            path = templateDir & "\" & "Imports"
            If Directory.Exists(path) = False Then
                Directory.CreateDirectory(path)
            End If
            fileName = path & "\" & "Nominas.xls"
            Call File.WriteAllBytes(fileName, FileResources.Nominas)
            Call Shell("Explorer.exe """ & fileName & """", vbNormalFocus)
        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Starts a summarized payroll import, and first asks for the collection date that is passed to
    ''' the importer.
    ''' </summary>
    Private Sub ToolStripMenuItem44_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem44.Click

        Try

            ' The default date is the date part of oLoans.currentDate, and it is kept when the
            ' calendar returns without a selected date.
            Dim myFecha As Date = Me.oLoans.currentDate.Date
            ' Using disposes the calendar form on every exit path, including the early Exit Sub on
            ' cancel. The form is placed at the point returned by getcurPoint.
            Using loCurLoandsFrm As New frmCalendar(oConfig, oLoans.currentTime) With {
                .Top = getcurPoint().Y,
                .Left = getcurPoint().X
            }

            ' The caption goes through the shared oConfig, so it must be set before ShowDialog for
            ' the calendar to show it.
            oConfig.calendarTopText = "Fecha "
            loCurLoandsFrm.setHasta = True

            loCurLoandsFrm.ShowDialog()

            ' Cancelling the calendar ends the whole import before any file dialog appears.
            If loCurLoandsFrm.operacionCancelada = True Then
                Call handleMessage("La operación ha sido cancelada")
                Exit Sub
            End If
            End Using

            ' The calendar reports its choice through oConfig.selectedaDate and
            ' oConfig.selectedDate, not through the form itself.
            If oConfig.selectedaDate = True Then myFecha = oConfig.selectedDate

            ' Clears the shared caption so later calendar uses do not show "Fecha ".
            oConfig.calendarTopText = ""
            Dim importarNominaDeCobros As New loanBase.importarDatos(Me.oLoans.oLoans, Me, nombreEmpresa)
            Dim openFileDialog1 As New OpenFileDialog()
            openFileDialog1 = Nothing
            openFileDialog1 = New OpenFileDialog()
            openFileDialog1.Multiselect = False
            openFileDialog1.Title = "Importar datos de Nóminas"
            openFileDialog1.DefaultExt = "*.xls*"
            openFileDialog1.CheckPathExists = True
            openFileDialog1.CheckFileExists = True
            openFileDialog1.Filter = "Excel|*.xls*|*.xlsx|*.*"
            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                If openFileDialog1.FileName <> Nothing Then
                    importarNominaDeCobros.FileLocation = openFileDialog1.FileName
                    ' The date is assigned before the thread starts so ImportarNominaResumida
                    ' already has it when it runs.
                    importarNominaDeCobros.laFechaDelCobro = myFecha
                    importThread = New System.Threading.Thread(AddressOf importarNominaDeCobros.ImportarNominaResumida)
                    importThread.Start()
                Else
                    Throw New Exception("Ningún archivo fue seleccionado.")
                End If
            End If

        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Writes the PagosEnDesglose template and opens it.
    ''' </summary>
    Private Sub ToolStripMenuItem46_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem46.Click

        Dim fileName As String = Nothing
        Dim path As String = Nothing
        Try
            path = templateDir & "\" & "Imports"
            If Directory.Exists(path) = False Then
                Directory.CreateDirectory(path)
            End If
            fileName = path & "\" & "PagosEnDesglose.xls"
            Call File.WriteAllBytes(fileName, FileResources.PagosEnDesglose)
            Call Shell("Explorer.exe """ & fileName & """", vbNormalFocus)
        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Starts an import of payments in breakdowns. Like the payments import, it has no license
    ''' check.
    ''' </summary>
    Private Sub ToolStripMenuItem47_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem47.Click

        Try

            Dim importarCuotas As New loanBase.importarDatos(Me.oLoans.oLoans, Me, nombreEmpresa)
            Dim openFileDialog1 As New OpenFileDialog()
            openFileDialog1 = Nothing
            openFileDialog1 = New OpenFileDialog()
            openFileDialog1.Multiselect = False
            openFileDialog1.Title = "Importar datos de pagos en Desgloses"
            openFileDialog1.DefaultExt = "*.xls*"
            openFileDialog1.CheckPathExists = True
            openFileDialog1.CheckFileExists = True
            openFileDialog1.Filter = "Excel|*.xls*|*.xlsx|*.*"
            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                If openFileDialog1.FileName <> Nothing Then
                    importarCuotas.FileLocation = openFileDialog1.FileName
                    ' ImportarPagosDesgloseDeCobros runs on a new thread stored in importThread.
                    importThread = New System.Threading.Thread(AddressOf importarCuotas.ImportarPagosDesgloseDeCobros)
                    importThread.Start()
                Else
                    Throw New Exception("Ningún archivo fue seleccionado.")
                End If
            End If

        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Gathers the system license type, the days left until the license expires and the support
    ''' parameter, then shows them in frmSoporteInfo.
    ''' </summary>
    Private Sub ServicioTécnicoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ServicioTécnicoToolStripMenuItem.Click

        Dim expirationDate As String = Nothing
        Dim lcsExpirationDate As Date = Nothing
        Try

            Dim curLicnc As Int16 = 0
            Dim curExpirationDate As Double = 0
            ' The support parameter uses Now as its default when oLoans has no stored value.
            Dim curTypeNote As String = (oLoans.downloadParametro(Parametros.fecha_de_soporte, Now))

            curLicnc = oPlanControl.curLicenciaDeSistema
            ' Builds a default in yyyyMMdd form: the year two years back, followed by the month
            ' and day padded to two digits, so month 3 becomes "03".
            expirationDate = CStr(Now.Year - 2).ToString & Format(Now.Month, "00") & Format(Now.Day, "00")
            expirationDate = oLoans.downloadParametro(Parametros.licencia_de_sistema, expirationDate)
            ' The value is read by position as yyyyMMdd, so a stored string shorter than eight
            ' characters, or one that is not a valid date, throws into the Catch and no dialog is
            ' shown.
            lcsExpirationDate = New Date(CInt(expirationDate.Substring(0, 4)), CInt(expirationDate.Substring(4, 2)), CInt(expirationDate.Substring(6, 2)))

            ' TotalDays is fractional and turns negative once the expiration date has passed.
            curExpirationDate = lcsExpirationDate.Subtract(Now).TotalDays

            Dim loCurLoandsFrm As New frmSoporteInfo(curLicnc, curExpirationDate, curTypeNote, oLoans.currentDate, oLoans.coreDataCopy) With {
                .Owner = Me
            }

            loCurLoandsFrm.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' explicitly.
            loCurLoandsFrm.Dispose()

        Catch ex As Exception
            Call debugLog(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Drives the periodic backup. backupMinutes is -1 on the first tick and otherwise runs from 1
    ''' to 24.
    ''' </summary>
    Private Sub tmrBackup_Tick(sender As Object, e As EventArgs) Handles tmrBackup.Tick

        Try
            ' The timer is stopped while the backup work runs so a slow backup cannot trigger an
            ' overlapping tick; Finally restarts it even after an exception.
            tmrBackup.Enabled = False
            Call handleMessage(" tmrBackup started " & vbCrLf & "backupMinutes " & backupMinutes, "backupMinutes", curConf.developingMachine, curConf.developingMachine)
            ' With doUPdates off, no backup runs, but the counter below still advances and wraps.
            If curConf.doUPdates = True Then


                ' First tick: -1 becomes 0 here and then 1 at the end of the handler, so this
                ' branch runs only once.
                If backupMinutes = -1 Then
                    backupMinutes = 0
                    ' The backup folder is loaded once, and the current value is kept as the
                    ' default.
                    folderForLocalBackup = oLoans.downloadParametro(Parametros.carpeta_de_respaldo_windows, folderForLocalBackup)
                    Call handleMessage("folderForLocalBackup " & folderForLocalBackup & vbCrLf & "backupMinutes " & backupMinutes, "backupMinutes", curConf.developingMachine, curConf.developingMachine)

                    If oFrmAsistencia.clienteAlDia = True Then
                        Call handleMessage("If oFrmAsistencia.clienteAlDia Then " & "oConfig.respaldadoDate.Date " & oConfig.respaldadoDate.Date & vbCrLf & "oLoans.currentDate.Date " & oLoans.currentDate.Date, "backupMinutes", curConf.developingMachine, curConf.developingMachine)
                        ' On the first tick a backup runs only if the working date differs from
                        ' the date stored in respaldadoDate.
                        If oLoans.currentDate.Date <> oConfig.respaldadoDate.Date Then

                            ' respaldadoDate is pushed four hours ahead. With the same working
                            ' date, the 24-tick branch will not back up again until Now passes
                            ' that time.
                            oConfig.respaldadoDate = Now.AddHours(4)
                            Call handleMessage("oConfig.respaldadoDate.Date " & oConfig.respaldadoDate.Date & vbCrLf & "respaldarDatos ", "backupMinutes", curConf.developingMachine, curConf.developingMachine)

                            oConfig.respaldadoDate = Now.AddHours(4)

                            ' Copies the updated oConfig into oLoans.oLoans before the hosting and
                            ' support checks and the backup run.
                            oLoans.oLoans.oConfig = oConfig

                            ' A fresh frmAsistencia replaces the current one, and both checks run
                            ' on it before respaldarDatos.
                            oFrmAsistencia = New frmAsistencia(oLoans.oLoans, nombreEmpresa, " ")
                            Call oFrmAsistencia.checkHosting()
                            Call oFrmAsistencia.checkSupport()
                            Call respaldarDatos()


                        End If
                    End If
                ElseIf backupMinutes >= 24 Then
                    ' Trace: after the first tick the counter is 1, and it reaches 24 after 23
                    ' more increments, then resets to 1. This branch therefore runs on the 25th
                    ' tick and every 23 ticks after that.
                    If oFrmAsistencia.clienteAlDia = True Then
                        ' On the same working date, a backup runs only once Now is later than the
                        ' stored respaldadoDate.
                        If oLoans.currentDate.Date = oConfig.respaldadoDate.Date Then
                            If Now > oConfig.respaldadoDate Then

                                oConfig.respaldadoDate = Now.AddHours(4)

                                oLoans.oLoans.oConfig = oConfig

                                oFrmAsistencia = New frmAsistencia(oLoans.oLoans, nombreEmpresa, " ")
                                Call oFrmAsistencia.checkHosting()
                                Call oFrmAsistencia.checkSupport()
                                Call respaldarDatos()


                            End If
                        Else

                            ' When the working date has changed, this branch only moves the
                            ' timestamp forward; the backup waits for a later 24-tick pass on that
                            ' date once four hours have passed.
                            oConfig.respaldadoDate = Now.AddHours(4)

                        End If
                    End If
                    ' oFrmAsistencia is closed on every pass through this branch, whether or not a
                    ' new one was created above.
                    oFrmAsistencia.Close()
                End If
            End If
            ' The counter wraps from 24 back to 1, not 0, which gives the 23-tick spacing of the
            ' 24-tick branch.
            If backupMinutes >= 24 Then
                backupMinutes = 1
            Else
                backupMinutes += 1
            End If
            Call handleMessage("backupMinutes " & backupMinutes & vbCrLf & "folderForLocalBackup " & folderForLocalBackup, "backupMinutes", curConf.developingMachine, curConf.developingMachine)
        Catch ex As Exception
            Call debugLog(ex)
        Finally
            tmrBackup.Enabled = True
        End Try


    End Sub

    ''' <summary>
    ''' After confirmation, removes every registered mobile device and Web API through
    ''' spDeleteAllDispositivos. Nothing here offers a way to undo it, and a failure goes only to
    ''' debugLog.
    ''' </summary>
    Private Sub RetirarEquiposMóvilToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RetirarEquiposMóvilToolStripMenuItem.Click

        Try
            If MsgBox("Todos los equipos móviles y Web APIs van a ser retirados.  ¿Desea proseguir?", MsgBoxStyle.YesNo, curConf.curPresTentType) = MsgBoxResult.Yes Then
                Call oLoans.spParametrosTA.spDeleteAllDispositivos()
                Call handleMessage("Equipos móviles fueron retirados satisfactoriamente.")
            End If
        Catch ex As Exception
            Call debugLog(ex)
        End Try

    End Sub

End Class
