' Menu handlers for the main form, grouped by region. Most loan-management routines follow the
' same path. The user picks a client in a modal frmItemList. The client's loans in a fixed set of
' stages and the current currency are queried into ManageLoan.curPrestamosTable, loaded with
' ManageLoan.downloadPrestamos, and the first row is handed to a refinance, arrears, balance,
' follow-up, management or collection screen. The SMS and tools handlers open secondary forms or
' an external program. The import handlers either write an embedded Excel template to disk and
' open it, or, depending on the license value, start an import on a new thread.
Imports System.Threading
Imports CoreDB.IOBase

Imports ProBase.Impresora
Imports System.IO
Imports Config.curConf
Imports coreTypes
Imports loanBase
Imports CoreTech.Logistica
Imports Debug.debugg
Imports ProDocs.PresTentDocs
Imports CoreBase.BaseESTA
Imports CoreTech.DataExport
Imports ProBase.clsImprimir
Imports CoreTech.FollowUps
Imports ProBase
Imports CoreDB.ProcesarGeneral

Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form


#Region "Declaraciones"

#End Region

#Region "Menu"

        ''' <summary>
        ''' Opens the activation dialog for remote backups with the registration folder prefilled.
        ''' After the dialog closes, it passes whatever folder the dialog's text box then holds to
        ''' oDataBase.proActivationRespaldos. The dialog's result is not checked, so the activation
        ''' call runs once ShowDialog returns.
        ''' </summary>
        Private Sub ActivarRespaldosRemotosToolStripMenuItem_Click(sender As Object, e As EventArgs) _
    Handles ActivarRespaldosRemotosToolStripMenuItem.Click

            Dim activa As CoreBase.frmActivar = Nothing
            Dim curInst As Integer = 0
            Dim copyTemplates = False
            Try
                ' The installation ID comes from the parameters table. When it equals the single
                ' value tested on the next line, manCodeKey is set to True. This handler never
                ' sets it back to False.
                curInst = oLoans.spParametrosTA.spParametroID(Parametros.noAplica)
                If curInst = 415 Then manCodeKey = True


                activa = New CoreBase.frmActivar(True)
                activa.Owner = Me
                activa.instalacionID = curInst
                activa.txtEndFolder.Text = PresTentReg
                activa.ShowDialog()

                copyTemplates = True

                ' The status text is set before the blocking database call so the user sees a
                ' message while the update runs.
                statusText.Text = "Un momento mientras se actualiza el sistema..."
                oDataBase.proActivationRespaldos("<RESPALDOS_KEY>", activa.txtEndFolder.Text)

            Catch ex As Exception
                debugLog(ex)
            Finally
                Try
                    ' This runs whether activation succeeded or threw. It points oDataBase back at
                    ' the login's data object so later menu actions use that connection. The inner
                    ' Try swallows any error so the Finally block cannot raise a second exception.
                    Me.oDataBase = Me.oLogin.oDataBase.oData
                    If Not activa Is Nothing Then activa = Nothing

                Catch ex As Exception

                End Try
            End Try
        End Sub

#End Region

#Region "Gestionar prestamos"

        ''' <summary>
        ''' Refinances the first active loan of a chosen client. The query covers the stages
        ''' Entregado, Aprobado, Desembolsado, Pagado, enRestructuracion and enLegal in the current
        ''' currency. If the client has no such loan, the method ends with no message, unlike
        ''' gestionarMoras.
        ''' </summary>
        Sub gestionarRefinanciamiento()
            Try

                Dim lista As CoreBase.frmItemList = Nothing

                lista = New CoreBase.frmItemList(oLoans.coreDataCopy, oConfig, loadingOption.Individuales)

                lista.Owner = Me
                lista.ShowDialog()

                ' Cancelling the client list shows a message and stops before any query runs.
                If lista.operacionCancelada Then
                    handleMessage("La operación ha sido cancelada.")
                    Exit Sub
                End If

                ' Comparing with Nothing compares with the type's default value, so an ID left at
                ' its default skips everything below without a message.
                If lista.individualID <> Nothing Then
                    ManageLoan.curPrestamosTable = oLoans.spPrestamosTA.spPrestamosClienteIDEtapasMoneda(lista.individualID, Etapa.Entregado, Etapa.Aprobado, Etapa.Desembolsado, Etapa.Pagado, Etapa.enRestructuracion, Etapa.enLegal, oConfig.curMoneda)
                    If ManageLoan.curPrestamosTable.Count > 0 Then

                        ' The table is filled first, then the client's loans are downloaded, and
                        ' only then is the row taken. Row 0 is whichever loan the stored procedure
                        ' returns first. For example, with two qualifying loans, only the first
                        ' one is refinanced.
                        ManageLoan.downloadPrestamos(lista.individualID, apartaciones.yes, 0, False)
                        ManageLoan.curPrestamoRow = ManageLoan.curPrestamosTable(0)

                        Try

                            Dim frm As Form

                            ' The refinance form receives this form, the chosen loan row, the
                            ' restructuring type and the credit object from
                            ' ManageLoan.oCoreCredit().
                            frm = New CoreBase.frmRefinanciar(Me, ManageLoan.curPrestamoRow, tipoDeRestructuracion.Refinanciamiento, ManageLoan.oCoreCredit())
                            frm.StartPosition = FormStartPosition.CenterParent
                            frm.Owner = Me
                            frm.ShowDialog()

                        Catch ex As Exception
                            ' Failures while opening the dialog are only logged here. The outer
                            ' handler passes displayMessages, so only errors raised outside this
                            ' block reach the user that way.
                            debugLog(ex)
                        End Try
                    End If
                End If

            Catch ex As Exception
                debugLog(ex, displayMessages)
            End Try

        End Sub

        ''' <summary>
        ''' Opens the arrears breakdown for the client's first loan, using the same stage list as
        ''' refinancing. When no loan matches, a message box names the client.
        ''' </summary>
        Sub gestionarMoras()
            Try

                Dim lista As CoreBase.frmItemList = Nothing

                lista = New CoreBase.frmItemList(oLoans.coreDataCopy, oConfig, loadingOption.Individuales)

                lista.Owner = Me
                lista.ShowDialog()

                If lista.operacionCancelada Then
                    handleMessage("La operación ha sido cancelada.")
                    Exit Sub
                End If

                If lista.individualID <> Nothing Then
                    ManageLoan.curPrestamosTable = oLoans.spPrestamosTA.spPrestamosClienteIDEtapasMoneda(lista.individualID, Etapa.Entregado, Etapa.Aprobado, Etapa.Desembolsado, Etapa.Pagado, Etapa.enRestructuracion, Etapa.enLegal, oConfig.curMoneda)
                    If ManageLoan.curPrestamosTable.Count > 0 Then

                        ManageLoan.downloadPrestamos(lista.individualID, apartaciones.yes, 0, False)
                        ManageLoan.curPrestamoRow = ManageLoan.curPrestamosTable(0)

                        Try

                            Dim frm As Form
                            Dim autorizado As Boolean

                            ' Authorization does not block the dialog. The result of checking
                            ' reestructurar against the employee's position is passed in as a
                            ' flag, together with the current employee ID.
                            autorizado = oLoans.estaAutorizado(Funciones.reestructurar, oConfig.curEmpleadoCargo)

                            frm = New CoreBase.frmDesgloseMoratorio(Me, autorizado, ManageLoan.curPrestamoRow, oConfig.curEmpleadoID)
                            frm.StartPosition = FormStartPosition.CenterParent
                            frm.Owner = Me
                            frm.ShowDialog()

                        Catch ex As Exception
                            debugLog(ex)
                        End Try
                    Else

                        ' The client's name comes from the row the list form kept for the
                        ' selection.
                        MsgBox("No existen préstamos activos para " & lista.curClienteRow.Nombres)

                    End If
                End If

            Catch ex As Exception
                debugLog(ex, displayMessages)
            End Try
        End Sub

        ''' <summary>
        ''' Shows balances for the client's first loan. The stage list uses Vencido where
        ''' refinancing and arrears use enLegal, so legal-stage loans are not found here.
        ''' </summary>
        Sub gestionarSaldos()
            Try

                Dim lista As CoreBase.frmItemList = Nothing

                lista = New CoreBase.frmItemList(oLoans.coreDataCopy, oConfig, loadingOption.Individuales)

                lista.Owner = Me
                lista.ShowDialog()

                If lista.operacionCancelada Then
                    handleMessage("La operación ha sido cancelada.")
                    Exit Sub
                End If

                If lista.individualID <> Nothing Then
                    ManageLoan.curPrestamosTable = oLoans.spPrestamosTA.spPrestamosClienteIDEtapasMoneda(lista.individualID, Etapa.Entregado, Etapa.Aprobado, Etapa.Desembolsado, Etapa.Pagado, Etapa.enRestructuracion, Etapa.Vencido, oConfig.curMoneda)
                    If ManageLoan.curPrestamosTable.Count > 0 Then

                        ManageLoan.downloadPrestamos(lista.individualID, apartaciones.yes, 0, False)
                        ManageLoan.curPrestamoRow = ManageLoan.curPrestamosTable(0)

                        Try
                            Dim frm As Control

                            ' frmSaldos is shown non-modally with Show. The method returns while
                            ' the window stays open. Owner and the centered start position are set
                            ' in the object initializer, before the window is displayed.
                            frm = New CoreBase.frmSaldos(Me.oLoans, ManageLoan.curPrestamoRow, Me) With {.Owner = Me, .StartPosition = FormStartPosition.CenterParent}
                            frm.Show()


                        Catch ex As Exception
                            debugLog(ex)
                        End Try
                    End If
                End If

            Catch ex As Exception
                debugLog(ex, displayMessages)
            End Try
        End Sub

        ''' <summary>
        ''' Opens the general follow-up notes for the client's first loan, using the same stage list
        ''' as gestionarSaldos. Nothing is shown when the client has no matching loan.
        ''' </summary>
        Sub gestionarSeguimiento()
            Try

                Dim lista As CoreBase.frmItemList = Nothing

                lista = New CoreBase.frmItemList(oLoans.coreDataCopy, oConfig, loadingOption.Individuales)

                lista.Owner = Me
                lista.ShowDialog()

                If lista.operacionCancelada Then
                    handleMessage("La operación ha sido cancelada.")
                    Exit Sub
                End If

                If lista.individualID <> Nothing Then
                    ManageLoan.curPrestamosTable = oLoans.spPrestamosTA.spPrestamosClienteIDEtapasMoneda(lista.individualID, Etapa.Entregado, Etapa.Aprobado, Etapa.Desembolsado, Etapa.Pagado, Etapa.enRestructuracion, Etapa.Vencido, oConfig.curMoneda)
                    If ManageLoan.curPrestamosTable.Count > 0 Then

                        ManageLoan.downloadPrestamos(lista.individualID, apartaciones.yes, 0, False)
                        ManageLoan.curPrestamoRow = ManageLoan.curPrestamosTable(0)

                        ' anotaciones receives the loan row, the General follow-up type and True.
                        anotaciones(ManageLoan.curPrestamoRow, tipoDeSeguimientos.General, True)

                    End If
                End If
            Catch ex As Exception
                debugLog(ex, displayMessages)
            End Try
        End Sub

        ''' <summary>
        ''' Makes the client's first loan current for the management tab. oLoans.spPrestamosRow is
        ''' set before downloadPrestamos runs, and the first tab is then selected so the user lands
        ''' on the loan view.
        ''' </summary>
        Sub administrarPrestamo()
            Try
                Dim lista As CoreBase.frmItemList = Nothing

                lista = New CoreBase.frmItemList(oLoans.coreDataCopy, oConfig, loadingOption.Individuales)

                lista.Owner = Me
                lista.ShowDialog()

                If lista.operacionCancelada Then
                    handleMessage("La operación ha sido cancelada.")
                    Exit Sub
                End If

                If lista.individualID <> Nothing Then
                    ManageLoan.curPrestamosTable = oLoans.spPrestamosTA.spPrestamosClienteIDEtapasMoneda(lista.individualID, Etapa.Entregado, Etapa.Aprobado, Etapa.Desembolsado, Etapa.Pagado, Etapa.enRestructuracion, Etapa.Vencido, oConfig.curMoneda)
                    If ManageLoan.curPrestamosTable.Count > 0 Then

                        oLoans.spPrestamosRow = ManageLoan.curPrestamosTable(0)

                        ManageLoan.downloadPrestamos(lista.individualID, apartaciones.yes, 0, False)
                        tabFrame.SelectedIndex = 0
                    End If
                End If
            Catch ex As Exception
                debugLog(ex, displayMessages)
            End Try
        End Sub

        ''' <summary>
        ''' Starts a payment for the client's first loan in the same stages as refinancing. The flag
        ''' and oLoans.spPrestamosRow are set before ManageLoan.cobrar is called, so cobrar finds a
        ''' loan already marked as loaded.
        ''' </summary>
        Sub gestionarCobro()
            Try
                Dim lista As CoreBase.frmItemList = Nothing

                lista = New CoreBase.frmItemList(oLoans.coreDataCopy, oConfig, loadingOption.Individuales)

                lista.Owner = Me
                lista.ShowDialog()

                If lista.operacionCancelada Then
                    handleMessage("La operación ha sido cancelada.")
                    Exit Sub
                End If

                If lista.individualID <> Nothing Then
                    ManageLoan.curPrestamosTable = oLoans.spPrestamosTA.spPrestamosClienteIDEtapasMoneda(lista.individualID, Etapa.Entregado, Etapa.Aprobado, Etapa.Desembolsado, Etapa.Pagado, Etapa.enRestructuracion, Etapa.enLegal, oConfig.curMoneda)
                    If ManageLoan.curPrestamosTable.Count > 0 Then

                        ManageLoan.prestamoParaCobrosCargado = True

                        oLoans.spPrestamosRow = ManageLoan.curPrestamosTable(0)

                        ManageLoan.cobrar()
                        ' Here the download runs after cobrar returns, which is the reverse of the
                        ' order used by the other flows.
                        ManageLoan.downloadPrestamos(lista.individualID, apartaciones.yes, 0, False)
                    End If
                End If
            Catch ex As Exception
                debugLog(ex, displayMessages)
            End Try
        End Sub

#End Region

#Region "Sms"

        ''' <summary>
        ''' Forwards to gestionarCobro, which already catches and reports its own errors. This outer
        ''' Try only covers the call itself.
        ''' </summary>
        Private Sub IngresarPagoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IngresarPagoToolStripMenuItem.Click
            Try
                gestionarCobro()
            Catch ex As Exception
                debugLog(ex, displayMessages)
            End Try
        End Sub

        Private Sub ProcesarSMSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarSMSToolStripMenuItem.Click
            Try
                ' The parameter defaults to an empty string. In Visual Basic, comparing a string
                ' with Nothing treats "" as equal, so both a missing account and an empty one show
                ' the message.
                If CStr(oLoans.downloadParametro(Parametros.cuentaSMS, "")) = Nothing Then
                    handleMessage("No tiene cuenta SMS para el envío de mensajes de textos.")
                Else
                    ' Launches PresText.exe from the application's startup folder and returns at
                    ' once, because Wait is False. The -1 timeout has no effect when Wait is
                    ' False.
                    Shell(Application.StartupPath & "\PresText.exe", AppWinStyle.NormalFocus, False, -1)
                End If
            Catch ex As Exception
                debugLog(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Shows the SMS usage status non-modally, built on the current database object.
        ''' </summary>
        Private Sub EstadoDeUsoSMSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EstadoDeUsoSMSToolStripMenuItem.Click
            Try

                Dim statusSMS As Control

                statusSMS = New CoreBase.frmEstadoSMS(oDataBase) With {.Owner = Me}
                statusSMS.Show()

            Catch ex As Exception
                debugLog(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Opens the SMS sending form with only the loans object. The scheduling menu below opens
        ''' the same form with an extra True argument.
        ''' </summary>
        Private Sub PromocionesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PromocionesToolStripMenuItem.Click
            Try
                Dim statusSMS As Control

                statusSMS = New CoreBase.frmEnviarSMS(oLoans) With {.Owner = Me}
                statusSMS.Show()

            Catch ex As Exception
                debugLog(ex)
            End Try
        End Sub

#End Region

#Region "Menu/Herramientas"

        ''' <summary>
        ''' Reads the parameter that decides whether a recipient is asked for, with "1" as the
        ''' default. When it is "1", the recipient dialog appears, and cancelling it stops before
        ''' anything is sent. With any other value, the method goes straight to
        ''' enviarDataCredito(False).
        ''' </summary>
        Private Sub HistorialDeCréditosCortoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistorialDeCréditosCortoToolStripMenuItem.Click

            Try
                Dim email As String = "1"

                email = oLoans.downloadParametro(Parametros.registrarEmailsPorDefecto, email)

                If email = "1" Then
                    Dim destinatario As New CoreBase.frmEmailRecipient

                    destinatario.ShowDialog()

                    If destinatario.operacionCancelada Then
                        handleMessage("La operación ha sido cancelada por el usuario.")
                        Exit Sub
                    Else

                        email = destinatario.txtEmail.Text

                    End If

                End If

                enviarDataCredito(False)

            Catch ex As Exception
                debugLog(ex)
            End Try

        End Sub

        ''' <summary>
        ''' Same SMS form as Promociones, but the second argument is True. It is shown non-modally
        ''' and owned by this form.
        ''' </summary>
        Private Sub ProgramarSMSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProgramarSMSToolStripMenuItem.Click
            Try
                Dim programarSMS As Control = New CoreBase.frmEnviarSMS(oLoans, True) With {.Owner = Me}
                programarSMS.Show()
            Catch ex As Exception
                debugLog(ex)
            End Try
        End Sub

        Private Sub ActivarEquipoMóvilToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivarEquipoMóvilToolStripMenuItem.Click
            Try
                ' activarAPI runs only when the employee's position is authorized for
                ' activacionUsuario. An unauthorized user gets no message.
                If oLoans.estaAutorizado(Funciones.activacionUsuario, oConfig.curEmpleadoCargo) Then activarAPI()
            Catch ex As Exception
                debugLog(ex)
            End Try
        End Sub

        Private Sub EstadoDeEmpleadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EstadoDeEmpleadosToolStripMenuItem.Click
            Try

                ' Errors here go to handleMessage with the developingMachine flag instead of to
                ' debugLog.
                oLoans.reporteEstadoDeEmpleados()

            Catch ex As Exception
                handleMessage(ex, developingMachine)
            End Try
        End Sub

#End Region


#Region "Importing"


        ''' <summary>
        ''' Writes the embedded employee template to templateDir\Imports, creating the folder first
        ''' if needed. File.WriteAllBytes replaces any earlier copy, so edits saved in that file are
        ''' lost the next time this menu is used. The path is quoted for Explorer so folders with
        ''' spaces still open.
        ''' </summary>
        Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click

            Dim ArchivoDestino As String = Nothing
            Dim ImportDir As String = Nothing

            Try
                ImportDir = templateDir & "\Imports"

                If Not Directory.Exists(ImportDir) Then Directory.CreateDirectory(ImportDir)

                ArchivoDestino = ImportDir & "\Empleados.xls"

                File.WriteAllBytes(ArchivoDestino, FileResources.Empleados)

                Shell("Explorer.exe """ & ArchivoDestino & """", AppWinStyle.NormalFocus, False, -1)

            Catch ex As Exception
                debugLog(ex)
            End Try

        End Sub

        ''' <summary>
        ''' Imports employees from a spreadsheet, gated by the license value. The first tested value
        ''' offers a purchase page and always exits. The second opens the file dialog and starts the
        ''' import. Any other value does nothing at all. checkCurrentLicencia is called separately
        ''' for each comparison.
        ''' </summary>
        Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
            Dim tipoActual As presTentType
            Try

                If oPlanControl.checkCurrentLicencia = 6554365585456 Then

                    If MsgBox("Las funciones de importación requieren la licencia. ¿Desea comprar una licencia para retirar esta restricción?", MsgBoxStyle.YesNo, "Importar") = MsgBoxResult.Yes Then
                        ' The purchase page is chosen by tipoActual and opened through Explorer.
                        ' If the value matches no Case, nothing opens, but the method still exits.
                        Select Case tipoActual
                            Case presTentType.PresTent
                                Shell("Explorer.exe https://tienda.example/ComprarPresTentOferta.aspx", AppWinStyle.NormalFocus, False, -1)
                            Case presTentType.TalteNo
                                Shell("Explorer.exe https://tienda.example/ComprarTalteNoOferta.aspx", AppWinStyle.NormalFocus, False, -1)
                            Case presTentType.Presterativa
                                Shell("Explorer.exe https://tienda.example/ComprarPresterativaOferta.aspx", AppWinStyle.NormalFocus, False, -1)
                        End Select
                    End If
                    Exit Sub
                End If

                If oPlanControl.checkCurrentLicencia = 547626865897 Then
                    ' The importer is built before the file dialog with the loans data, this form
                    ' and the company name. It receives the file path only after the user accepts
                    ' a file.
                    Dim importar As New importarDatos(oLoans.oLoans, Me, nombreEmpresa)
                    Dim OpenFile As OpenFileDialog = Nothing

                    OpenFile = New OpenFileDialog() ' Creando un objeto OpenFileDialog  

                    OpenFile.Multiselect = False   ' No se permite la selección multiple de archivos
                    OpenFile.Title = "Importar datos de empleados" ' Damos un título a la ventana OpenFileDialog  
                    OpenFile.DefaultExt = "*.xls*" ' Extensión por defecto de los archivos  
                    OpenFile.CheckPathExists = True    ' Muestra una advertencia si el usuario indica una ruta que no existe
                    OpenFile.CheckFileExists = True    ' Muestra una advertencia si el usuario proporciona nombres de archivo que no existen
                    ' Filter entries come in description|pattern pairs. This gives two entries:
                    ' "Excel" for *.xls* and one labelled "*.xlsx" that matches every file.
                    OpenFile.Filter = "Excel|*.xls*|*.xlsx|*.*" ' Filtramos los tipos de archivos que se pueden seleccionar.
                    If OpenFile.ShowDialog() = DialogResult.OK Then ' Si la ventana OpenFileDialog ha sido aceptada por el usuario.
                        ' With CheckFileExists set, an accepted dialog normally returns a name.
                        ' The exception below is caught by this method's own handler and only
                        ' logged. Cancelling the dialog skips both branches.
                        If OpenFile.FileName <> Nothing Then
                            importar.FileLocation = OpenFile.FileName
                            ' The import runs on a new thread so the form stays responsive. A
                            ' thread created this way is a foreground thread, so the process keeps
                            ' running until the import ends. A second click replaces the
                            ' importThread reference without waiting for the first import.
                            importThread = New Thread(AddressOf importar.ImportarEmpleados)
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
        ''' Same template routine as for employees, but it writes and opens the clients workbook,
        ''' again overwriting any copy already in the Imports folder.
        ''' </summary>
        Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
            Dim ArchivoDestino As String = Nothing
            Dim ImportDir As String = Nothing

            Try

                ImportDir = templateDir & "\Imports"

                If Not Directory.Exists(ImportDir) Then Directory.CreateDirectory(ImportDir)

                ArchivoDestino = ImportDir & "\Clientes.xls"

                File.WriteAllBytes(ArchivoDestino, FileResources.Clientes)

                Shell("Explorer.exe """ & ArchivoDestino & """", AppWinStyle.NormalFocus, False, -1)
            Catch ex As Exception
                debugLog(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Imports debtors under the same license gate and dialog settings as the employee import.
        ''' The only differences are the dialog title, built from curConsumidores, and the importer
        ''' method run on the new thread.
        ''' </summary>
        Private Sub ToolStripImportarDeudores_Click(sender As Object, e As EventArgs) Handles ToolStripImportarDeudores.Click
            Dim tipoActual As presTentType
            Try

                If oPlanControl.checkCurrentLicencia = 6554365585456 Then

                    If MsgBox("Las funciones de importación requieren la licencia. ¿Desea comprar una licencia para retirar esta restricción?", MsgBoxStyle.YesNo, "Importar") = MsgBoxResult.Yes Then
                        Select Case tipoActual
                            Case presTentType.PresTent
                                Shell("Explorer.exe https://tienda.example/ComprarPresTentOferta.aspx", AppWinStyle.NormalFocus, False, -1)
                            Case presTentType.TalteNo
                                Shell("Explorer.exe https://tienda.example/ComprarTalteNoOferta.aspx", AppWinStyle.NormalFocus, False, -1)
                            Case presTentType.Presterativa
                                Shell("Explorer.exe https://tienda.example/ComprarPresterativaOferta.aspx", AppWinStyle.NormalFocus, False, -1)
                        End Select
                    End If
                    Exit Sub
                End If

                If oPlanControl.checkCurrentLicencia = 547626865897 Then
                    Dim importar As New importarDatos(oLoans.oLoans, Me, nombreEmpresa)
                    Dim OpenFile As OpenFileDialog = Nothing

                    OpenFile = New OpenFileDialog() ' Creando un objeto OpenFileDialog  

                    OpenFile.Multiselect = False   ' No se permite la selección multiple de archivos
                    OpenFile.Title = "Importar datos de " & curConsumidores ' Damos un título a la ventana OpenFileDialog  
                    OpenFile.DefaultExt = "*.xls*" ' Extensión por defecto de los archivos  
                    OpenFile.CheckPathExists = True    ' Muestra una advertencia si el usuario indica una ruta que no existe
                    OpenFile.CheckFileExists = True    ' Muestra una advertencia si el usuario proporciona nombres de archivo que no existen
                    OpenFile.Filter = "Excel|*.xls*|*.xlsx|*.*" ' Filtramos los tipos de archivos que se pueden seleccionar.
                    If OpenFile.ShowDialog() = DialogResult.OK Then ' Si la ventana OpenFileDialog ha sido aceptada por el usuario.
                        If OpenFile.FileName <> Nothing Then
                            importar.FileLocation = OpenFile.FileName
                            ' importThread is shared with the other import handlers. Whichever
                            ' import started last is the one the field refers to.
                            importThread = New Thread(AddressOf importar.ImportarDeudores)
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
        ''' Writes the embedded loans template to the Imports folder and opens it, the same way as
        ''' the employee and client templates.
        ''' </summary>
        Private Sub ToolStripMenuItem16_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.Click
            Dim ArchivoDestino As String = Nothing
            Dim ImportDir As String = Nothing

            Try
                ImportDir = templateDir & "\Imports"

                If Not Directory.Exists(ImportDir) Then Directory.CreateDirectory(ImportDir)

                ArchivoDestino = ImportDir & "\Prestamos.xls"

                File.WriteAllBytes(ArchivoDestino, FileResources.prestamos)

                Shell("Explorer.exe """ & ArchivoDestino & """", AppWinStyle.NormalFocus, False, -1)
            Catch ex As Exception
                debugLog(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Imports loans under the same license gate. It shows the same purchase prompt on the
        ''' first license value and does nothing on unknown values.
        ''' </summary>
        Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
            Dim tipoActual As presTentType
            Try

                If oPlanControl.checkCurrentLicencia = 6554365585456 Then

                    If MsgBox("Las funciones de importación requieren la licencia. ¿Desea comprar una licencia para retirar esta restricción?", MsgBoxStyle.YesNo, "Importar") = MsgBoxResult.Yes Then
                        Select Case tipoActual
                            Case presTentType.PresTent
                                Shell("Explorer.exe https://tienda.example/ComprarPresTentOferta.aspx", AppWinStyle.NormalFocus, False, -1)
                            Case presTentType.TalteNo
                                Shell("Explorer.exe https://tienda.example/ComprarTalteNoOferta.aspx", AppWinStyle.NormalFocus, False, -1)
                            Case presTentType.Presterativa
                                Shell("Explorer.exe https://tienda.example/ComprarPresterativaOferta.aspx", AppWinStyle.NormalFocus, False, -1)
                        End Select
                    End If
                    Exit Sub
                End If

                If oPlanControl.checkCurrentLicencia = 547626865897 Then
                    Dim importar As New importarDatos(oLoans.oLoans, Me, nombreEmpresa)
                    Dim OpenFile As OpenFileDialog = Nothing

                    OpenFile = New OpenFileDialog() ' Creando un objeto OpenFileDialog  

                    OpenFile.Multiselect = False   ' No se permite la selección multiple de archivos
                    OpenFile.Title = "Importar datos de Préstamos" ' Damos un título a la ventana OpenFileDialog  
                    OpenFile.DefaultExt = "*.xls*" ' Extensión por defecto de los archivos  
                    OpenFile.CheckPathExists = True    ' Muestra una advertencia si el usuario indica una ruta que no existe
                    OpenFile.CheckFileExists = True    ' Muestra una advertencia si el usuario proporciona nombres de archivo que no existen
                    OpenFile.Filter = "Excel|*.xls*|*.xlsx|*.*" ' Filtramos los tipos de archivos que se pueden seleccionar.
                    If OpenFile.ShowDialog() = DialogResult.OK Then ' Si la ventana OpenFileDialog ha sido aceptada por el usuario.
                        If OpenFile.FileName <> Nothing Then
                            importar.FileLocation = OpenFile.FileName
                            ' importarPrestamos runs on its own thread. As with the other imports,
                            ' errors it raises on that thread are not caught by this method's Try
                            ' block.
                            importThread = New Thread(AddressOf importar.importarPrestamos)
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

#End Region

End Class
