' Partial main window class that navigates between the form's pages and handles its menus for
' credentials, session, plans, help and reports. The switch helpers select a page of the outer
' tabFrame and, where needed, a page of a nested tab control. Some then start an action or show
' guidance, and they log through debugLog with displayMessages and rethrow, so callers see the
' failure. Most menu handlers log and swallow errors instead. Both credential dialogs share one
' WithEvents field, so loadUser can refresh the title and loan data whenever either dialog raises
' that event.
Imports CoreBase.contactoExtensions
Imports Config
Imports Debug
Imports CoreBase
Imports coreTech.loanBusiness
Imports CoreDB
Imports ProBase
Imports coreTypes

Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form


#Region "Switch to functions"

    ''' <summary>
    ''' Opens page 0 of tabFrame and page 1 of ManageLoan.TabLoanTech (the create-loan page focused
    ''' below), then chooses by client count. For example, with a count of 3 a new loan is started
    ''' at once. With 0 the user is asked first, and answering Yes moves to the new-client page.
    ''' </summary>
    Sub switchToAgregarNuevoPrestamo()
        Try
            tabFrame.SelectedIndex = 0
            tabFrame.Refresh()
            ManageLoan.TabLoanTech.SelectedIndex = 1
            ManageLoan.TabLoanTech.Refresh()

            ManageLoan.TabCrearPrestamo.Focus()

            ' A loan needs an existing client, so spClientesCount decides whether nuevoPrestamo
            ' can run or the user must create a client first.
            If oLoans.spClientesTA.spClientesCount > 0 Then
                ManageLoan.nuevoPrestamo(Nothing)
            Else
                ' The consumer word from configuration is lowercased so it reads naturally inside
                ' the sentence.
                Dim printInfo As String = "Para agregar el primer préstamo primero debe agregar los datos del primer " & Config.curConf.curConsumidor.ToLower & ".  ¿Desea Contiuar?"
                If MsgBox(printInfo, vbYesNo) = vbYes Then
                    ' Passing True makes switchToNuevoCliente show the longer first-client
                    ' guidance rather than the short prompt.
                    switchToNuevoCliente(True)
                End If
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
            ' The error is logged first and then rethrown, so the caller still receives it after
            ' the log entry is written.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same pages as switchToAgregarNuevoPrestamo but only navigates; it starts no loan
    ''' and checks no client count.
    ''' </summary>
    Sub switchToEditarPrestamos()
        Try
            tabFrame.SelectedIndex = 0
            tabFrame.Refresh()
            ManageLoan.TabLoanTech.SelectedIndex = 1
            ManageLoan.TabLoanTech.Refresh()

            ManageLoan.TabCrearPrestamo.Focus()

        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Used when no loan exists yet: after the create-loan page is shown, a guidance message built
    ''' from curPresTentType is shown through handleMessage.
    ''' </summary>
    Sub switchToNuevoPrestamos()
        Try
            tabFrame.SelectedIndex = 0
            tabFrame.Refresh()
            ManageLoan.TabLoanTech.SelectedIndex = 1
            ManageLoan.TabLoanTech.Refresh()

            ManageLoan.TabCrearPrestamo.Focus()

            Dim msg As String = Config.curConf.curPresTentType.ToString() & " ha detectado que todavía no ha gestionado el primer préstamo.  La mayoría de las funciones no están habilitadas hasta que no se gestione por lo menos un préstamo.  Para gestionar el primer préstamo haga clic en el primer ícono arriba a la izquierda con el dibujo de la mano firmando un contrato."

            Debug.debugg.handleMessage(msg)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Shows page 0 of TabLoanTech (TabPrestamos) and loads that client's loans into it.
    ''' </summary>
    Sub switchToManejarPrestamosDeCliente(ClienteID As Integer)
        Try
            tabFrame.SelectedIndex = 0
            tabFrame.Refresh()
            ManageLoan.TabLoanTech.SelectedIndex = 0
            ManageLoan.TabLoanTech.Refresh()

            ManageLoan.TabPrestamos.Focus()

            ' apartaciones.clienteID selects how ClienteID is applied when downloadPrestamos
            ' fetches the loans.
            ManageLoan.downloadPrestamos(ClienteID, apartaciones.clienteID, 0, True)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Only moves tabFrame to page 1; no client data is loaded here.
    ''' </summary>
    Sub switchToManejarLineaDeCredito(ClienteID As Integer)
        Try
            tabFrame.SelectedIndex = 1
            tabFrame.Refresh()

        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Moves to page 1 of tabFrame and page 0 of oClientes.TabClientes, then loads the client
    ''' record into oClientes.
    ''' </summary>
    Sub switchToManejarCliente(ClienteID As Integer)
        Try
            tabFrame.SelectedIndex = 1
            tabFrame.Refresh()
            oClientes.TabClientes.SelectedIndex = 0
            oClientes.TabClientes.Refresh()

            oClientes.TabClientes.Focus()

            ' curClienteRow is assigned before descargarCliente is called, because that call
            ' receives no client identifier of its own.
            oClientes.curClienteRow = oLoans.retrieveCliente(ClienteID)
            oClientes.descargarCliente(False, True, Nothing)

        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' primerCliente defaults to False; with True the longer message explains that a client must
    ''' exist before any loan can be managed.
    ''' </summary>
    Sub switchToNuevoCliente(Optional primerCliente As Boolean = False)
        Try
            tabFrame.SelectedIndex = 1
            tabFrame.Refresh()
            oClientes.TabClientes.SelectedIndex = 0
            oClientes.TabClientes.Refresh()

            oClientes.TabClientes.Focus()

            If primerCliente Then
                Debug.debugg.handleMessage(Config.curConf.curPresTentType.ToString() & " ha detectado que todavía no ha agregado el primer " & Config.curConf.curConsumidor.ToLower & ".  Debe agregar un " & Config.curConf.curConsumidor.ToLower & " antes de gestionar por lo menos un préstamo.  La mayoría de las funciones no están habilitadas hasta que no se gestione un préstamo.  Para agregar un " & Config.curConf.curConsumidor.ToLower & " haga clic en nuevo " & Config.curConf.curConsumidor.ToLower & ", llene las casillas correspondientes y haga clic en el ícono con la imagen de disco.  Si necesita utiilzar otro formato de identificación, haga clic en el enlace -Tipo ID- o haga clic en la flecha del ícono: Manejar Identificaciones del " & Config.curConf.curConsumidor.ToLower & " y elija Manejar Formatos de ID.")
            Else
                Debug.debugg.handleMessage("Entre los datos del " & Config.curConf.curConsumidor.ToLower & " para crear el préstamo.  Si necesita utiilzar otro formato de identificación, haga clic en el enlace -Tipo ID- o haga clic en la flecha del ícono: Manejar Identificaciones del " & Config.curConf.curConsumidor.ToLower & " y elija Manejar Formatos de ID.")
            End If
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Pages of tabFrame used by the switch helpers: 0 loans, 1 clients, 3 by SwithToSeguros, 4 by
    ''' SwithToContabilidad, 5 by SwithToInventario, 6 by SwithToInicio.
    ''' </summary>
    Public Sub SwithToContabilidad()
        Try
            tabFrame.SelectedIndex = 4
            tabFrame.Refresh()
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    Public Sub SwithToSeguros()
        Try
            tabFrame.SelectedIndex = 3
            tabFrame.Refresh()
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    Public Sub SwithToInventario()
        Try
            tabFrame.SelectedIndex = 5
            tabFrame.Refresh()
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    Public Sub SwithToInicio()
        Try
            tabFrame.SelectedIndex = 6
            tabFrame.Refresh()
        Catch ex As Exception
            Debug.debugg.debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

#End Region

#Region "Settings Menu"

    ''' <summary>
    ''' Opens the change-credentials dialog with the current user name and the employee's display
    ''' name. After the modal dialog closes, it copies the user label back into oConfig.curUsuario
    ''' and refreshes the title bar.
    ''' </summary>
    Private Sub CambiarClaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambiarClaveToolStripMenuItem.Click


        Dim nextForm As New ProBase.frmCambioCredentials(oDataBase)
        Dim nextRecord As coreTech.Empleado = Nothing

        Try
            nextForm.lblCurUser.Text = oConfig.curUsuario


            nextRecord = Me.oLoans.retrieveEmpleado(oConfig.curEmpleadoID)
            nextForm.lblNombre.Text = nextRecord.ToString


            nextForm.Owner = Me
            nextForm.ShowDialog()
            ' The dialog may have changed this label, so it is read only after ShowDialog returns.
            oConfig.curUsuario = nextForm.lblCurUser.Text

            topTitle()

        Catch ex As Exception
            debugLog(ex, True)
        Finally
            Try
                ' nextRecord stays Nothing if retrieveEmpleado failed, hence the check; any error
                ' raised while releasing either object is discarded.
                If nextRecord IsNot Nothing Then nextRecord.destroy()
                nextForm.destroy()
            Catch ex As Exception
            End Try
        End Try

    End Sub


#Region "Manejar Credenciales"

    ''' <summary>
    ''' One field serves both the lock and change-user handlers. It is replaced on each use, and its
    ''' loadUser event is routed to the loadUser method below.
    ''' </summary>
    WithEvents oManejarCredenciales As frmManejarCredentials
    Private Sub TrancarSistemaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrancarSistemaToolStripMenuItem.Click


        Try

            ' The Boolean passed here is True; the change-user handler passes False to the same
            ' dialog type.
            oManejarCredenciales = New frmManejarCredentials(oConfig, True, oDataBase)
            oManejarCredenciales.Owner = Me
            oManejarCredenciales.ShowDialog()

        Catch ex As Exception
            debugg.debugLog(ex, True)
        Finally
            Try
                oManejarCredenciales.destroy()
            Catch ex As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Raised by the credentials dialog. It refreshes the title first and then reloads the teams
    ''' and loans, so the screen shows the newly loaded user's data.
    ''' </summary>
    Private Sub loadUser() Handles oManejarCredenciales.loadUser
        Try

            topTitle()

            ManageLoan.loadTeams()
            ManageLoan.readPrestamos()

        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try
    End Sub

    Private Sub CambiarUsuarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambiarUsuarioToolStripMenuItem.Click

        Try

            oManejarCredenciales = New frmManejarCredentials(oConfig, False, oDataBase)
            oManejarCredenciales.Owner = Me
            oManejarCredenciales.ShowDialog()

        Catch ex As Exception
            debugg.debugLog(ex, True)
        Finally
            Try
                oManejarCredenciales.destroy()
            Catch ex As Exception
            End Try
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Sets isRetirandoUsuario before showing a new login form. This form is hidden, not closed, so
    ''' it stays in memory while the login form is open.
    ''' </summary>
    Private Sub cerrarSesionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles cerrarSesionToolStripMenuItem.Click

        Dim nextLogin As New frmLogin

        Try
            isRetirandoUsuario = True

            nextLogin.Show()
            Me.Hide()

        Catch ex As Exception
            debugLog(ex, Config.curConf.displayMessages)
            Throw ex
        End Try

    End Sub

#End Region

#Region "Planes y Licencias"

    ''' <summary>
    ''' Saves the position as "Left|Top". For example, Left 120 and Top 80 are stored as "120|80";
    ''' ResizeEnd writes the same format.
    ''' </summary>
    Private Sub frmPresTent_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
        Try
            Config.curConf.presTentPos = Me.Left & "|" & Me.Top
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub


    Private Sub PlanCorrienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlanCorrienteToolStripMenuItem.Click
        Try
            ' Shows the current licence text from oPlanControl in the status bar.
            statusText.Text = oPlanControl.licenciaCorriente
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' The affiliate code decides which purchase page opens in the browser.
    ''' </summary>
    Private Sub OtrosPlanesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OtrosPlanesToolStripMenuItem.Click
        Dim nextCode As Integer = 0
        Try


            ' TryParse leaves nextCode at 0 when the text is not an integer. For example, "250"
            ' gives 250, which exceeds 100, so the code goes into the address. "abc" or "42" give
            ' the generic address.
            Integer.TryParse(debugg.codigoDeAfiliado, nextCode)
            If nextCode > 100 Then
                Shell("Explorer.exe https://www.proveedor.example/" & nextCode & "/ComprarTalteNoOferta.aspx")
            Else
                Shell("Explorer.exe https://www.proveedor.example/ComprarTalteNoOferta.aspx")
            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

#End Region

#Region "Windows Menu"


    ''' <summary>
    ''' Starts a maintenance executable from the application's startup folder through Shell.
    ''' </summary>
    Private Sub MantenimientosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MantenimientosToolStripMenuItem.Click
        Try
            Shell(Application.StartupPath & "\PresTatus.exe")
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub AlertasSMSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlertasSMSToolStripMenuItem.Click


    End Sub

#End Region

#Region "Menu de Ayuda"

    ''' <summary>
    ''' This help handler and the others like it open a help page by passing the address to
    ''' explorer.exe, which hands it to the default browser.
    ''' </summary>
    Private Sub AñadirRecursosToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            Shell("explorer.exe https://www.proveedor.example/ComoPrestamos/Agregar-Recurso-Humano.aspx")
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub AñadirClienteToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            Shell("explorer.exe https://www.proveedor.example/ComoPrestamos/Como-Agregar-Un-Cliente.aspx")
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub ManejarSolicitudToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            Shell("explorer.exe https://www.proveedor.example/ComoPrestamos/Agregar-Manejar-Solicitudes.aspx")
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub EmitirPréstamoToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            Shell("explorer.exe https://www.proveedor.example/ComoPrestamos/Como-Emitir-Un-Prestamo.aspx")

        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub ContactarnosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContactarnosToolStripMenuItem.Click
        Try

            ' In VB, comparing a String with = Nothing is also true for an empty string, so both a
            ' missing and a blank rep name open the web contact form. Otherwise a non-modal
            ' frmDistContactos opens centred on this form.
            If debugg.repName = Nothing Then
                Shell("explorer.exe https://www.proveedor.example/contactForm.aspx")
            Else
                Dim nextContactForm As frmDistContactos = New frmDistContactos(Me)

                nextContactForm.Owner = Me
                nextContactForm.StartPosition = FormStartPosition.CenterParent
                nextContactForm.Show()
            End If

        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub ManejarCobrosToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            Shell("explorer.exe https://www.proveedor.example/ComoPrestamos/Como-hacer-Cobros.aspx")
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub ManejarCostosLegalesToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            Shell("explorer.exe https://www.proveedor.example/ComoPrestamos/manejo-de-costos-legales.aspx")
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub InformeParaCobrosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InformeParaCobrosToolStripMenuItem.Click
        Try
            informeDeCobros()
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing updatingBoxes on click lets DropDownClosed build the report once the user picks a
    ''' portfolio.
    ''' </summary>
    Private Sub infoCobrosComboBox_Click(sender As Object, e As EventArgs) Handles infoCobrosComboBox.Click
        Try
            ManageLoan.updatingBoxes = False
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub infoCobrosComboBox_DropDownClosed(sender As Object, e As EventArgs) Handles infoCobrosComboBox.DropDownClosed
        Dim spPrestamos As prestamosDS.spPrestamosDataTable

        Try
            ' All three flags must allow it: this form and ManageLoan must both be loaded, and
            ' ManageLoan must not be filling its boxes. And evaluates every operand; it does not
            ' short-circuit.
            If progLoaded And Not ManageLoan.updatingBoxes And ManageLoan.progLoaded Then


                'Retreiving Cartera info Loans
                If infoCobrosComboBox.ComboBox.SelectedItem IsNot Nothing Then
                    ' SelectedItem is typed Object, so carteraIndex is resolved at run time. The
                    ' grouped loans for that portfolio and the current currency feed a report of
                    ' type ente, titled with the item's text.
                    spPrestamos = oLoans.spPrestamosTA.spPrestamosAgrupados(infoCobrosComboBox.ComboBox.SelectedItem.carteraIndex, oConfig.curMoneda)
                    oLoans.InformeDeCobros(spPrestamos, tipoDeInformes.ente, infoCobrosComboBox.ComboBox.SelectedItem.ToString)
                Else
                    debugg.handleMessage("Debe elegir una Cartera. Si todavía no ha creado una, valla al menú Carteras y luego a Crear Cartera para crear una cartera o ruta de préstamos.")
                End If

            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the about dialog with the connected database name and the logo image taken from
    ''' nextSplash.
    ''' </summary>
    Private Sub ACercaDeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ACercaDeToolStripMenuItem.Click
        Try
            Dim nextAcerca As Debug.frmACerca

            nextAcerca = New Debug.frmACerca
            nextAcerca.lblDBName.Text = oDataBase.retrieveDataBase
            nextAcerca.logoPictureBox.Image = nextSplash.logoPictureBox.Image

            nextAcerca.ShowDialog()
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub CalcularPréstamosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CalcularPréstamosToolStripMenuItem.Click
        Try
            ' Runs the calculator by bare file name, unlike the maintenance tool above, which is
            ' given the full startup path.
            Shell("PresCalc.exe")
        Catch ex As Exception
            debugLog(ex, True)
        End Try

    End Sub

#End Region

#Region "Tab Manejar Cliente Events"


    ''' <summary>
    ''' Saves the position when a move or resize finishes, in the same "Left|Top" form used by
    ''' LocationChanged.
    ''' </summary>
    Private Sub frmPresTent_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Try
            Config.curConf.presTentPos = Me.Left & "|" & Me.Top
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

#End Region

End Class
