' Handles the main loan form's menus and controls. Activation dialogs pass a key and a folder to
' the database object. Other handlers edit company data, report collections per employee, run
' portfolio follow-up on a background thread, and manage the company's web page. The web handlers
' share one convention: parameters 57, 74, 61 and 63 are joined into one number, and the value
' 1546213534 means no page exists. That value is also the fallback when parsing fails, and
' borrarWeb writes it back in pieces after deleting the page files. Most handlers catch their own
' exceptions and pass them to debugLog, so nothing reaches the caller.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Config
Imports CoreBase
Imports CoreBase.cambiosExtensions
Imports CoreDB
Imports coreTech.configurationExtensions
Imports coreTypes
Imports coreTypes.coreExtensions
Imports coreTypes.loanExtensions
Imports Debug
Imports DocPortes
Imports PresTion
Imports ProBase
Imports ProBase.loanExtensions

Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the activation dialog for the installation, then sends a fixed key and the folder text
    ''' to the database object's capacity-extension activation. The dialog result is not checked, so
    ''' the call runs even if the user closes the dialog. Whatever folder text is in the box at that
    ''' point is used.
    ''' </summary>
    Private Sub ActivarExtensionCapacidad()
        Dim oNewForm As frmActivar = Nothing
        Dim instalacionID As Integer = 0
        Try
            ' CInt throws if parameter 1 is not numeric; the Catch then logs it and the dialog is
            ' never shown.
            instalacionID = CInt(oLoans.spParametrosTA.spParametroID(1))
            oNewForm = New frmActivar(True)
            oNewForm.Owner = Me
            oNewForm.instalacionID = instalacionID
            ' Pre-fills the folder box with the configured registration path; the text read back
            ' after ShowDialog may have been edited by the user.
            oNewForm.txtEndFolder.Text = curConf.PresTentReg
            oNewForm.ShowDialog()
            statusText.Text = "Un momento mientras se actualiza el sistema..."
            oDataBase.activationExtensionCapacidad("ACTIVATION_KEY_PLACEHOLDER", oNewForm.txtEndFolder.Text)
        Catch ex As Exception
            debugLog(ex, True)
        Finally
            Try
                ' Runs whether or not activation succeeded, so oDataBase always points back at the
                ' login's data object afterwards. Any error here is swallowed.
                oDataBase = oLogin.oDataBase.oData
                If Not oNewForm Is Nothing Then oNewForm = Nothing
            Catch ex As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as ActivarExtensionCapacidad, but calls the Web API support activation. It
    ''' restores oDataBase from oLogin.oDataBase rather than from its oData member.
    ''' </summary>
    Private Sub functActivarSoporteAPI()
        Dim oNewForm As frmActivar = Nothing
        Dim instalacionID As Integer = 0
        Try
            instalacionID = CInt(oLoans.spParametrosTA.spParametroID(1))
            oNewForm = New frmActivar(True)
            oNewForm.Owner = Me
            oNewForm.instalacionID = instalacionID
            oNewForm.txtEndFolder.Text = curConf.PresTentReg
            oNewForm.ShowDialog()
            statusText.Text = "Un momento mientras se actualiza el sistema..."
            oDataBase.activationSoporteWebAPI("ACTIVATION_KEY_PLACEHOLDER", oNewForm.txtEndFolder.Text)
        Catch ex As Exception
            debugLog(ex, True)
        Finally
            Try
                oDataBase = oLogin.oDataBase
                If Not oNewForm Is Nothing Then oNewForm = Nothing
            Catch ex As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the other activation routines, calling proActivationSoporte. For installation
    ''' ID 415 it first sets curConf.manCodeKey.
    ''' </summary>
    Private Sub functActivarSoporte()
        Dim oNewForm As frmActivar = Nothing
        Dim instalacionID As Integer = 0
        Try
            instalacionID = CInt(oLoans.spParametrosTA.spParametroID(1))
            ' Set before the dialog is created, so frmActivar can see the flag while it is open.
            If instalacionID = 415 Then curConf.manCodeKey = True
            oNewForm = New frmActivar(True)
            oNewForm.Owner = Me
            oNewForm.instalacionID = instalacionID
            oNewForm.txtEndFolder.Text = curConf.PresTentReg
            oNewForm.ShowDialog()
            statusText.Text = "Un momento mientras se actualiza el sistema..."
            oDataBase.proActivationSoporte("ACTIVATION_KEY_PLACEHOLDER", oNewForm.txtEndFolder.Text)
        Catch ex As Exception
            debugLog(ex, True)
        Finally
            Try
                oDataBase = oLogin.oDataBase.oData
                If Not oNewForm Is Nothing Then oNewForm = Nothing
            Catch ex As Exception

            End Try
        End Try
    End Sub


    Private Sub AutomatizaciónDeOfficeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutomatizaciónDeOfficeToolStripMenuItem.Click
        Try
            Dim oForm As New frmAutoOffice
            oForm.Owner = Me
            oForm.ShowDialog()
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a date range and then an employee, and runs the collections-by-employee report.
    ''' Cancelling either calendar pass or the employee list stops with a message and no report.
    ''' </summary>
    Private Sub CobradosPorEmpleadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CobradosPorEmpleadoToolStripMenuItem.Click
        Try
            Dim selectedEmployee As New frmItemList(oLoans.coreDataCopy, oConfig, loadingOption.empleados)
            ' Both bounds default to today's date, so a calendar closed without a selected date
            ' still yields a one-day range.
            Dim DesDate As Date = oLoans.currentDate.Date
            Dim hastaDate As Date = oLoans.currentDate.Date
            ' One calendar instance serves both passes: first for "Desde", then with setHasta for
            ' "Hasta". Exit Sub inside the Using still disposes it.
            Using ofrmCalendar As frmCalendar = New frmCalendar(oConfig, oLoans.currentTime) : ofrmCalendar.Top = getcurPoint.Y : ofrmCalendar.Left = getcurPoint.X
            oConfig.calendarTopText = "Desde "
            ofrmCalendar.ShowDialog()
            If ofrmCalendar.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                ' The date is taken only when selectedaDate is set; otherwise the default from
                ' above is kept.
                If oConfig.selectedaDate Then
                    DesDate = oConfig.selectedDate
                End If
            End If
            oConfig.calendarTopText = "Hasta "
            ofrmCalendar.setHasta = True
            ofrmCalendar.ShowDialog()
            If ofrmCalendar.operacionCancelada Then
                handleMessage("La operación ha sido cancelada")
                Exit Sub
            Else
                If oConfig.selectedaDate Then
                    hastaDate = oConfig.selectedDate
                End If
            End If
            End Using
            ' Clears the heading text so later calendar uses do not show "Hasta".
            oConfig.calendarTopText = ""
            Me.Refresh()

            selectedEmployee.Owner = Me
            selectedEmployee.ShowDialog()
            If selectedEmployee.operacionCancelada Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If

            ' The report runs only when the list returned an employee ID. paraGerente is set
            ' before the call and is not reset here.
            If selectedEmployee.individualID <> Nothing Then
                paraGerente = True
                oLoans.IngresosCobradosporEmpleado(DesDate, hastaDate, selectedEmployee.individualName, oConfig.curEmpleadoCargo, CInt(selectedEmployee.individualID))
            End If
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Opens company data for editing, but only on the installation PC and only for cargo 1 or 2.
    ''' </summary>
    Private Sub empresaInfo()
        Dim instalacionID As Integer = 0
        Try
            If curConf.InstallationSystem Then
                ' If parameter 1 does not parse as an integer, the ID is fetched from the database
                ' and stored back through changeParametro, so later reads of parameter 1 find it.
                If Not Integer.TryParse(oLoans.spParametrosTA.spParametroID(1), instalacionID) Then
                    instalacionID = oDataBase.retrieveInstalacionID
                    oLoans.changeParametro(Parametros.InstalacionID, instalacionID)
                End If
                If instalacionID < 1000 And False Then
                    If MsgBox("Esta empresa no ha sido confirmada.  ¿Desea tratar de confirmarla ahora?", MsgBoxStyle.YesNo, "Empresa") = MsgBoxResult.Yes Then
                        Try
                            oDataBase.confirmarEmpresa(oLoans.spInstalacionRow, oConfig)
                        Catch ex As Exception
                            handleMessage("La empresa no pudo ser confirmada.")
                        End Try
                    Else
                        Exit Sub
                    End If
                End If
                If oConfig.curEmpleadoCargo = 1 Or oConfig.curEmpleadoCargo = 2 Then
                    ' The company-name box is read-only, so only the other company fields can
                    ' change through this dialog.
                    Dim newEmpresa As frmEmpresa = New frmEmpresa(oConfig)
                    newEmpresa.nuevaEmpresa = False
                    newEmpresa.StartPosition = FormStartPosition.CenterParent
                    newEmpresa.txtEmpresa.ReadOnly = True
                    newEmpresa.Owner = Me
                    newEmpresa.ShowDialog()
                    ' Called after the dialog closes, whatever the user did in it.
                    oLoans.createInstances()
                Else
                    handleMessage("Su cargo no tiene acceso a esta función.")
                End If
            Else
                MsgBox("Las datos de la empresa sólo se pueden revisar o modificar desde la PC principal.")
            End If
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
        End Try
    End Sub
    Private Sub EmpresaDatosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmpresaDatosToolStripMenuItem.Click
        Try
            empresaInfo()
        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
        End Try
    End Sub

    ''' <summary>
    ''' Clears updatingBoxes when the user opens or clicks the portfolio combo. DropDownClosed below
    ''' requires it to be False before starting follow-up.
    ''' </summary>
    Private Sub SegDeGruposComboBox_Click(sender As Object, e As EventArgs) Handles SegDeCarterasComboBox.Click, SegDeCarterasComboBox.DropDown
        Try
            ManageLoan.updatingBoxes = False
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Starts follow-up processing for the loans of the chosen portfolio in the current currency.
    ''' It runs only when both this form and ManageLoan report progLoaded and no box update is in
    ''' progress.
    ''' </summary>
    Private Sub SegDeGruposComboBox_DropDownClosed(sender As Object, e As EventArgs) Handles SegDeCarterasComboBox.DropDownClosed
        Dim newSeg As Seguimientos = Nothing
        Dim Gestion As String() = {}
        Try
            newSeg = New Seguimientos(Me, nombreEmpresa)
            If progLoaded And Not ManageLoan.updatingBoxes And ManageLoan.progLoaded Then
                If Not SegDeCarterasComboBox.ComboBox.SelectedItem Is Nothing Then
                    newSeg.curPrestamoTable = oLoans.spPrestamosTA.spPrestamosAgrupados(SegDeCarterasComboBox.ComboBox.SelectedItem.carteraIndex, oConfig.curMoneda)
                    statusProgressBar.Value = 0
                    ' The progress bar maximum is the number of loans fetched, so the worker can
                    ' step it once per loan.
                    statusProgressBar.Maximum = newSeg.curPrestamoTable.Count
                    statusProgressBar.Visible = True
                    InformesToolStripMenuItem.HideDropDown()
                    ' The work runs on a background thread so the form stays responsive.
                    ' IsBackground means the thread does not keep the process alive when the
                    ' application exits.
                    seguimientosThread = New Threading.Thread(AddressOf newSeg.procesarSeguimientosSeleccion)
                    seguimientosThread.IsBackground = True
                    seguimientosThread.Start()
                Else
                    handleMessage("Debe elegir una cartera. Si todavía no ha creado uno, valla al menú Carteras y luego a Crear Cartera para crear una cartera o ruta de préstamos.")
                End If
            End If
        Catch ex As Exception
            debugLog(ex, True)
        Finally
            Try
                ' Runs right after the thread is started, not when it finishes, so the bar is
                ' hidden here on every path.
                statusProgressBar.Visible = False
                newSeg = Nothing
            Catch ex As Exception

            End Try
        End Try
    End Sub

    Private Sub AutorizacionesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutorizacionesToolStripMenuItem.Click
        Try
            Dim oForm As New frmAutorizacion(Me)
            oForm.Owner = Me
            oForm.ShowDialog()
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub TabClientes_Enter(sender As Object, e As EventArgs) Handles TabClientes.Enter
        Try
            If progLoaded Then
                ' Failures while loading the ID boxes are ignored, so a new client record can
                ' still be started.
                Try : oClientes.loadIDBoxes()
                Catch ex As Exception : End Try
                If Not oClientes.clienteCargado Then oClientes.nuevoCliente()
            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards updated loan tables to ManageLoan's list; any error is silently dropped.
    ''' </summary>
    Private Sub oLoans_updatePrestamosItem(PrestamoTable As prestamosDS.spPrestamosDataTable) Handles oLoans.updatePrestamosItem
        Try
            ManageLoan.updatePrestamoList(PrestamoTable)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub WebDemoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WebDemoToolStripMenuItem.Click
        Try
            Shell("Explorer.exe https://demo-site.example/", AppWinStyle.NormalFocus)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub EncapsularToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EncapsularToolStripMenuItem.Click
        Dim oFormMDI As frmPrestentMDI = Nothing
        Try
            ' Disabled first so the form cannot be placed into a second MDI container.
            EncapsularToolStripMenuItem.Enabled = False
            oFormMDI = New frmPrestentMDI
            Me.MdiParent = oFormMDI
            curConf.estaEncapsulado = True
            oFormMDI.Show()
            Exit Sub
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub CrearWebToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CrearWebToolStripMenuItem.Click
        Try
            ' AndAlso shows the question only when the installation ID is 1000 or less. For
            ' example, with ID 900 and answer Yes, it registers and then opens the page editor.
            ' With ID 900 and answer No, the ElseIf exits. With ID 1500 it goes straight to the
            ' editor.
            If oDataBase.curInstalationID <= 1000 AndAlso MsgBox("Para usar esta opción necesita registrar su instancia de " & curConf.curPresTentType.ToString() & "  ¿Desea registrarla?", MsgBoxStyle.YesNo, "WebPage") = MsgBoxResult.Yes Then
                registrarSistema()
            ElseIf oDataBase.curInstalationID <= 1000 Then
                Exit Sub
            End If

            Dim newPage As frmWebPage = New frmWebPage(Me)
            newPage.Owner = Me
            newPage.ShowDialog()
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Emails a link to the company's web application form to an address chosen in a dialog. It
    ''' stops with a message when no page exists.
    ''' </summary>
    Private Sub enviarWebPorEmail()
        Dim wpCorrecto As String = Nothing
        Dim wp As webEstado = 1546213534
        Dim Wp2021 As String = Nothing
        Dim newContacts As frmEmailRecipient = Nothing
        Dim webArray As String = Nothing
        Try
            wpCorrecto = oLoans.spParametrosTA.spParametroID(57)
            wpCorrecto += oLoans.spParametrosTA.spParametroID(74)
            wpCorrecto += oLoans.spParametrosTA.spParametroID(61)
            wpCorrecto += oLoans.spParametrosTA.spParametroID(63)
            Try
                ' If the joined parameters do not parse, wp keeps 1546213534 and the no-page
                ' message is shown.
                wp = Integer.Parse(wpCorrecto)
            Catch ex As Exception
                debugLog(ex, curConf.developingMachine)
            End Try
            If wp = 1546213534 Then
                handleMessage("No ha creado una página web con " & curConf.curPresTentType.ToString())
            Else
                Wp2021 = oLoans.spParametrosTA.spParametroID(72)
                ' Lowercased so the checks below match regardless of case. If parameter 72 is
                ' Nothing this throws, and the Catch shows the create-page-first message.
                Wp2021 = Wp2021.ToLower
                ' A value that looks like a full address is linked as is. Anything else is treated
                ' as a page name under the services server's "paginas/" path.
                If Wp2021.Contains("https://") Or Wp2021.Contains(".com") Or Wp2021.Contains(".net") Then
                    webArray = "<a href=" & ControlChars.Quote & Wp2021 & ControlChars.Quote & ">Web</a>"
                Else
                    Dim textoDelEnlace As String = Convert.ToString(oLoans.downloadParametro(Parametros.Web, "Web"))
                    ' The link text falls back to the full page address when the downloaded Web
                    ' parameter is empty.
                    If textoDelEnlace = "" Then textoDelEnlace = curConf.servidorDeServicios & "paginas/" & Wp2021
                    webArray = "<a href=" & ControlChars.Quote & curConf.servidorDeServicios & "paginas/" & Wp2021 & ControlChars.Quote & ">" & textoDelEnlace & "</a>"
                End If
                newContacts = New frmEmailRecipient()
                newContacts.Owner = Me
                newContacts.ShowDialog()
                If newContacts.operacionCancelada Then
                    Exit Sub
                End If
                Dim mailBody As String = Nothing
                Dim boleta As New emailBlock
                mailBody = "Saludos,<br><br>"
                mailBody = mailBody + "Visite nuestra página " + webArray + " " + " para llenar una solicitud en linea con la que podemos inmediatamente comenzar a tramitarle su préstamo.<br><br>"
                mailBody += "Atentamente,<br><br>"
                mailBody += "El equipo de gestiones de préstamos de: " & oLoans.spParametrosTA.spParametroID(9)

                With boleta
                    ' The same address is put in both recipient slots.
                    .recipient.SetValue(newContacts.txtEmail.Text, 0)
                    .recipient.SetValue(newContacts.txtEmail.Text, 1)
                    .displaymessage = False
                    .sendAttachement = False
                    .sslEnable = True
                    .subject = "Someter Solicitud por Web"
                    .body = mailBody
                    .empresa = oLoans.spParametrosTA.spParametroID(9)
                End With
                oLoans.prepareEmail(boleta)
                handleMessage("El enlace para el formulario web de la solicitud fue enviado satisfactoriamente.")
            End If
        Catch ex As Exception
            debugLog(ex, True)
            handleMessage("Antes de tratar de enviar Web Por Email su página debe de crearla desde el menú Web, Crear Página de Internet.")
        End Try

    End Sub
    ''' <summary>
    ''' Opens the web-application download form only when a web page exists, using the same
    ''' parameter check as enviarWebPorEmail.
    ''' </summary>
    Private Sub cargarSolicitudes()
        Dim wpCorrecto As String = Nothing, wp As webEstado = 1546213534
        Try
            wpCorrecto = oLoans.spParametrosTA.spParametroID(57)
            wpCorrecto += oLoans.spParametrosTA.spParametroID(74)
            wpCorrecto += oLoans.spParametrosTA.spParametroID(61)
            wpCorrecto += oLoans.spParametrosTA.spParametroID(63)
            Try
                wp = Integer.Parse(wpCorrecto)
            Catch ex As Exception
                debugLog(ex, curConf.developingMachine)
            End Try
            If wp = 1546213534 Then
                handleMessage("No ha creado una página web con " & curConf.curPresTentType.ToString & ".  Para descargar solicitudes primero debe crear una página web con " & curConf.curPresTentType.ToString)
            Else
                Dim newSolicitud As frmWebSolicitudes = New frmWebSolicitudes(Me)
                newSolicitud.Owner = Me
                newSolicitud.ShowDialog()
            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' After confirmation, deletes each page file listed in parameter 72 from the FTP page server.
    ''' It then resets the four page parameters to the no-page value.
    ''' </summary>
    Private Sub borrarWeb()
        Dim Gestion As String() = {}
        Dim webm As String = Nothing, Wp2021 As String = Nothing, wp As webEstado = 1546213534
        Try
            Wp2021 = oLoans.spParametrosTA.spParametroID(57)
            Wp2021 += oLoans.spParametrosTA.spParametroID(74)
            Wp2021 += oLoans.spParametrosTA.spParametroID(61)
            Wp2021 += oLoans.spParametrosTA.spParametroID(63)
            Try
                wp = Integer.Parse(Wp2021)
            Catch ex As Exception
                debugLog(ex, curConf.developingMachine)
            End Try
            If wp = 1546213534 Then
                handleMessage("No ha creado una página web con ." & curConf.curPresTentType.ToString())
            Else
                If MsgBox("Está seguro que desea borrar su página web en el Internet.  Si la borra, no va a poder recibir solicitudes por la web.", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' borra su página de la web
                    Dim borrarDeWeb As Net.WebRequest
                    ' Parameter 72 holds file names separated by "|"; each one is appended to the
                    ' FTP server path and deleted.
                    For Each webm In oLoans.spParametrosTA.spParametroID(72).ToString.Split("|"c)
                        borrarDeWeb = Net.WebRequest.Create(curConf.servidorFTPPaginas & webm)
                        borrarDeWeb.Credentials = New System.Net.NetworkCredential("FTP_USER_PLACEHOLDER", "FTP_PASSWORD_PLACEHOLDER")
                        borrarDeWeb.Method = Net.WebRequestMethods.Ftp.DeleteFile
                        ' A failed delete makes GetResponse throw. The loop then stops, the
                        ' parameters are not reset, and the Catch logs the error.
                        Dim Resp As Net.FtpWebResponse = borrarDeWeb.GetResponse()
                        ' Waits half a second between successive deletes.
                        System.Threading.Thread.Sleep(500) ' milliseconds
                    Next
                    ' The ten-digit value is cut into pieces of 3, 2, 2 and 3 digits and written
                    ' to parameters 57, 74, 61 and 63. This is the reverse of the concatenation
                    ' used when the page state is read.
                    Wp2021 = 1546213534
                    oLoans.spParametrosTA.spActualizarParametro(Wp2021.ToString.Substring(0, 3), 57)
                    oLoans.spParametrosTA.spActualizarParametro(Wp2021.ToString.Substring(3, 2), 74)
                    oLoans.spParametrosTA.spActualizarParametro(Wp2021.ToString.Substring(5, 2), 61)
                    oLoans.spParametrosTA.spActualizarParametro(Wp2021.ToString.Substring(7, 3), 63)
                    statusText.Text = "Su página web ha sido eliminada satisfactoriamente."
                    handleMessage(statusText.Text)
                End If
            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub CargarSolicitudesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CargarSolicitudesToolStripMenuItem.Click
        Try
            cargarSolicitudes()
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub BorrarWebToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BorrarWebToolStripMenuItem.Click
        Try
            borrarWeb()
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
End Class
