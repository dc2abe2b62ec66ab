' Finds a SQL Server the program can use and loads database connections for the login form,
' reporting progress through the form caption and the doRefresh event. configurarServidor runs on
' the calling thread and probes, in a fixed order, a named instance on this machine and several
' LocalDB instances. It stops at the first one that opens and records the choice in curConf and
' oDataBase.oConfig. loadConnections is started on a worker thread by the PrepareConnections
' handler, hands itself to the UI thread, rebuilds oDataBase, updates its schema and sorts any
' failure by the text of the exception. refrheshing mirrors each status text into oModoDeUso, and
' handleException masks some text before showing an error.
Imports CoreDB
Imports coreTypes
Imports Config
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.Encoding
Imports DocPortes
Imports System.Math
Imports System.Threading


Partial Public Class frmLogin
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Each probe sets a new connection string on oConn and opens it. SqlConnection.Open throws
    ''' when the server can't be reached, so an exitosa = True placed after Open runs only on
    ''' success, and the empty Catch moves on to the next probe. The named NETSQLDB instance sets
    ''' paqueteDeInicio to 1 and leaves servidorConfigurado alone. A LocalDB success sets
    ''' servidorConfigurado, paqueteDeInicio 0 and curLocalInstance.
    ''' </summary>
    Friend Sub configurarServidor(Optional showMessage As Boolean = True)
        Dim coreSystemWasInstalled As Boolean = False
        Dim oConn As New SqlConnection
        Dim exitosa As Boolean = False
        Dim presTentType As presTentType
        Dim isInstallationServer As Boolean = False

        Try
            'tratando de conectarme al server

            If Not curConf.isServer Then
                ' Setups that are not servers do no probing at all; they only get the credentials
                ' box enabled.
                Me.credencialBox.Enabled = True
                Return
            End If

            If showMessage Then
                presTentType = curConf.curPresTentType
                ' The warning comes before the probes because they run on the calling thread and
                ' block the window while each Open waits.
                MsgBox(presTentType.ToString & " va a configurar la conexión del servidor de datos SQL.  Esto se puede tomar uno o dos minutos.  No cierre el programa aunque diga que no responde...")
            End If

            ' A paqueteDeInicio of -2 skips all probing; listeners still receive the current
            ' caption.
            If curConf.paqueteDeInicio = -2 Then
                RaiseEvent doRefresh(Me.Text)
                Return
            End If

            If exitosa Then
                RaiseEvent doRefresh(Me.Text)
                Return
            End If

            '-----------------------------
            '-- Conectando con el Server PrincipalEscritori

            presTentType = curConf.curPresTentType
            Me.Text = presTentType.ToString & " está configurando la Conexión " & 1
            Try
                ' First probe: the NETSQLDB named instance on this machine, using SQL
                ' authentication against master.
                oConn.ConnectionString = "Data Source=" & My.Computer.Name & "\NETSQLDB;Initial Catalog=master;Persist Security Info=True;User ID=sa;Password=SQL_PASSWORD_PLACEHOLDER"
                oConn.Open()
                ' Activate and Refresh after each Open repaint the form between blocking calls, so
                ' the caption changes become visible.
                Me.Activate()
                Me.Refresh()

                ' An open connection takes this branch only when the user answers Yes.
                If Not oConn.State = ConnectionState.Open Then
                ElseIf MsgBox("Se encontró un servidor SQL.  Desea utilizarlo como el servidor de datos para " & Config.curConf.curPresTentType.ToString & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    oConn.Close()
                    exitosa = True
                Else
                    oConn.Close()
                End If
            Catch ex As Exception
            End Try

            ' Records the result of the first probe before any LocalDB probe runs: 1 if the user
            ' accepted the named instance, 0 otherwise.
            If exitosa Then
                curConf.paqueteDeInicio = 1
            Else
                curConf.paqueteDeInicio = 0
            End If
            RaiseEvent doRefresh(Me.Text)

            Try
                ' Second probe: the v12.0 LocalDB instance under Windows authentication. The
                ' caption still reads connection 1.
                oConn.ConnectionString = "Server=(LocalDB)\v12.0;Integrated Security=true"
                Me.Text = presTentType.ToString & " está configurando la Conexión " & 1
                oConn.Open()
                Me.Activate()
                Me.Refresh()
                exitosa = True
                If Not oConn.State = ConnectionState.Open Then
                Else
                    oConn.Close()
                End If
            Catch ex As Exception
            End Try

            If exitosa Then
                ' Every LocalDB success in this method stores MSSQLLocalDB as the instance name,
                ' whichever LocalDB name actually opened.
                oDataBase.oConfig.curLocalInstance = "MSSQLLocalDB"
                'configurando automaticamente
                Config.curConf.servidorConfigurado = True
                Config.curConf.paqueteDeInicio = 0
                Me.Text = presTentType.ToString & " ha localizado el MS SQL"
                RaiseEvent doRefresh(Me.Text)
                Return
            End If

            ' Caption updates are wrapped in their own Try, so a failure while setting Text
            ' doesn't stop the probing.
            Try
                Me.Text = presTentType.ToString & " está configurando la Conexión " & 2
            Catch : End Try

            RaiseEvent doRefresh(Me.Text)

            Try
                ' Probes 2, 3 and 4 all use the MSSQLLocalDB instance, which gives it several
                ' tries before the method goes back to the named instance.
                oConn.ConnectionString = "Server=(LocalDB)\MSSQLLocalDB;Integrated Security=true"
                oConn.Open()
                Me.Activate()
                Me.Refresh()
                exitosa = True
                If Not oConn.State = ConnectionState.Open Then
                Else
                    oConn.Close()
                End If
            Catch ex As Exception
            End Try

            If exitosa Then
                oDataBase.oConfig.curLocalInstance = "MSSQLLocalDB"
                'configurando automaticamente
                Config.curConf.servidorConfigurado = True
                Config.curConf.paqueteDeInicio = 0
                Me.Text = presTentType.ToString & " ha localizado el MS SQL"
                RaiseEvent doRefresh(Me.Text)
                Return
            End If

            Try
                Me.Text = presTentType.ToString & " está configurando la Conexión " & 3
            Catch : End Try

            RaiseEvent doRefresh(Me.Text)

            Try
                oConn.ConnectionString = "Server=(LocalDB)\MSSQLLocalDB;Integrated Security=true"
                oConn.Open()
                Me.Activate()
                Me.Refresh()
                exitosa = True
                If Not oConn.State = ConnectionState.Open Then
                Else
                    oConn.Close()
                End If
            Catch ex As Exception
            End Try
            If exitosa Then
                oDataBase.oConfig.curLocalInstance = "MSSQLLocalDB"
                'configurando automaticamente
                Config.curConf.servidorConfigurado = True
                Config.curConf.paqueteDeInicio = 0
                Me.Text = presTentType.ToString & " ha localizado el MS SQL"
                RaiseEvent doRefresh(Me.Text)
                Return
            End If
            RaiseEvent doRefresh(Me.Text)

            Try
                presTentType = curConf.curPresTentType
                Me.Text = presTentType.ToString & " está configurando la Conexión " & 4
                oConn.ConnectionString = "Server=(LocalDB)\MSSQLLocalDB;Integrated Security=true"
                oConn.Open()
                Me.Activate()
                Me.Refresh()
                exitosa = True
                If Not oConn.State = ConnectionState.Open Then
                Else
                    oConn.Close()
                End If
            Catch ex As Exception
            End Try

            RaiseEvent doRefresh(Me.Text)

            If exitosa Then
                oDataBase.oConfig.curLocalInstance = "MSSQLLocalDB"
                'configurando automaticamente
                Config.curConf.servidorConfigurado = True
                Config.curConf.paqueteDeInicio = 0
                Me.Text = presTentType.ToString & " ha localizado el MS SQL"
                RaiseEvent doRefresh(Me.Text)
                Return
            Else

                presTentType = curConf.curPresTentType
                Me.Text = presTentType.ToString & " está configurando la Conexión " & 5
                RaiseEvent doRefresh(Me.Text)

                Try
                    ' Fifth attempt: the named NETSQLDB instance again, this time without asking
                    ' the user. It is reached only when no LocalDB probe opened, and exitosa is
                    ' set only after the state check confirms the connection is open.
                    oConn.ConnectionString = "Data Source=" & My.Computer.Name & "\NETSQLDB;Initial Catalog=master;Persist Security Info=True;User ID=sa;Password=SQL_PASSWORD_PLACEHOLDER"
                    oConn.Open()
                    Me.Activate()
                    Me.Refresh()
                    If Not oConn.State = ConnectionState.Open Then
                    Else
                        oConn.Close()
                        exitosa = True
                    End If
                Catch ex As Exception
                End Try
            End If

            If exitosa Then
                ' A named-instance success records paqueteDeInicio 1 and leaves
                ' servidorConfigurado and curLocalInstance unchanged.
                curConf.paqueteDeInicio = 1
                presTentType = curConf.curPresTentType
                Me.Text = presTentType.ToString & " ha localizado el MS SQL"
                RaiseEvent doRefresh(Me.Text)
                Return
            Else
                RaiseEvent doRefresh(Me.Text)
            End If

            Try
                ' The v11.0 LocalDB instance is tried next, and a success is recorded the same way
                ' as the other LocalDB successes.
                oConn.ConnectionString = "Server=(LocalDB)\v11.0;Integrated Security=true"
                oConn.Open()
                Me.Activate()
                Me.Refresh()
                If Not oConn.State = ConnectionState.Open Then
                Else
                    oConn.Close()
                    exitosa = True
                End If
            Catch ex As Exception
            End Try

            If exitosa Then
                oDataBase.oConfig.curLocalInstance = "MSSQLLocalDB"
                'configurando automaticamente
                Config.curConf.servidorConfigurado = True
                Config.curConf.paqueteDeInicio = 0
                presTentType = curConf.curPresTentType
                Me.Text = presTentType.ToString & " ha localizado el MS SQL"
                RaiseEvent doRefresh(Me.Text)
                Return
            End If

            '-----------------------------
            '-- Conectando con el Server PrincipalEscritori

            presTentType = curConf.curPresTentType
            Me.Text = presTentType.ToString & " está configurando la Conexión " & 6

            RaiseEvent doRefresh(Me.Text)

            Try
                ' The sequence repeats: the named instance as connection 6, then v11.0 twice, so
                ' each kind of server gets more than one chance.
                oConn.ConnectionString = "Data Source=" & My.Computer.Name & "\NETSQLDB;Initial Catalog=master;Persist Security Info=True;User ID=sa;Password=SQL_PASSWORD_PLACEHOLDER"
                oConn.Open()
                Me.Activate()
                Me.Refresh()
                exitosa = True
                If Not oConn.State = ConnectionState.Open Then
                Else
                    oConn.Close()
                End If
            Catch ex As Exception
            End Try

            If exitosa Then
                'configurando automaticamente
                Config.curConf.paqueteDeInicio = 1
                presTentType = curConf.curPresTentType
                Me.Text = presTentType.ToString & " ha localizado el MS SQL"
                RaiseEvent doRefresh(Me.Text)
                Return
            Else
                RaiseEvent doRefresh(Me.Text)
            End If

            Try
                oConn.ConnectionString = "Server=(LocalDB)\v11.0;Integrated Security=true"
                oConn.Open()
                Me.Activate()
                Me.Refresh()
                If Not oConn.State = ConnectionState.Open Then
                Else
                    oConn.Close()
                    exitosa = True
                End If
            Catch ex As Exception
            End Try

            If exitosa Then
                oDataBase.oConfig.curLocalInstance = "MSSQLLocalDB"
                'configurando automaticamente
                Config.curConf.servidorConfigurado = True
                Config.curConf.paqueteDeInicio = 0
                presTentType = curConf.curPresTentType
                Me.Text = presTentType.ToString & " ha localizado el MS SQL"
                RaiseEvent doRefresh(Me.Text)
                Return
            End If

            '-----------------------------
            '-- Conectando con el Server PrincipalEscritori

            presTentType = curConf.curPresTentType
            Me.Text = presTentType.ToString & " está configurando la Conexión " & 7
            RaiseEvent doRefresh(Me.Text)

            Try
                oConn.ConnectionString = "Server=(LocalDB)\v11.0;Integrated Security=true"
                oConn.Open()
                Me.Activate()
                Me.Refresh()
                exitosa = True
                If Not oConn.State = ConnectionState.Open Then
                Else
                    oConn.Close()
                End If
            Catch ex As Exception
            End Try

            RaiseEvent doRefresh(Me.Text)

            If exitosa Then
                'configurando automaticamente
                oDataBase.oConfig.curLocalInstance = "MSSQLLocalDB"
                Config.curConf.servidorConfigurado = True
                Config.curConf.paqueteDeInicio = 0
                presTentType = curConf.curPresTentType
                Me.Text = presTentType.ToString & " ha localizado el MS SQL"
                RaiseEvent doRefresh(Me.Text)
                Return
            Else
                RaiseEvent doRefresh(Me.Text)
            End If

            presTentType = curConf.curPresTentType
            ' Reached only when every probe failed. The caption keeps the failure text, and
            ' TopMost is released so other windows can come to the front.
            Me.Text = presTentType.ToString & " no pudo localizar el servidor. "
            RaiseEvent doRefresh(Me.Text)
            Me.TopMost = False
        Catch ex As Exception
            ' Exceptions raised outside the per-probe Try blocks, such as from curConf or a
            ' message box, end up here and reach the user through handleException.
            Me.handleException(ex.ToString)
            Me.TopMost = False
        End Try
    End Sub


    ''' <summary>
    ''' Shows an error text to the user after replacing a fixed set of substrings with Usuario or
    ''' "...", so those markers never appear in the message box. TopMost is cleared and the splash
    ''' hidden first, so nothing covers the message box. Any failure in here is swallowed, so a
    ''' Catch block can call it without raising a second exception.
    ''' </summary>
    Private Sub handleException(ByVal [exception] As String)
        Try

            [exception] = [exception].Replace("SAMPLELOGIN01", "Usuario")
            [exception] = [exception].Replace("SAMPLELOGIN02", "Usuario")
            [exception] = [exception].Replace("testSID ", "...")
            [exception] = [exception].Replace("Processed Database", "...")
            [exception] = [exception].Replace("loaded spParametrosTable", "...")
            [exception] = [exception].Replace("spInstalacionRow.curPlan=>", "...")
            [exception] = [exception].Replace("Processed Database", "...")
            [exception] = [exception].Replace("Security Info", "...")
            [exception] = [exception].Replace("PASSWORD_PLACEHOLDER", "...")
            [exception] = [exception].Replace("Windows\system32", "...")
            Me.TopMost = False
            If Not IsNothing(Me.nextSplash) Then Me.nextSplash.Hide()
            MsgBox([exception])

            ' When debugging is disabled, nothing happens beyond the message box.
            If Not Debug.debugg.enableDebugging Then Return
            Dim thisEmail As String = Nothing
            ' The report joins the masked text with configuration and machine details, separated
            ' by <br>.
            Dim newEmail As New Debug.emailBlock
            thisEmail = "Exception: " & [exception] & "<br>"
            thisEmail &= "paqueteDeInicio: " & curConf.paqueteDeInicio & "<br>"
            thisEmail &= "PresTentType: " & curConf.curPresTentType.ToString & "<br>"
            thisEmail &= "PresTentMode Local: " & Me.oDataBase.oConfig.isCurDataBaseLocal.ToString & "<br>"
            thisEmail &= "PresTent Version: " & curConf.PresTentVersion & "<br>"
            thisEmail &= "System64: " & Environment.Is64BitOperatingSystem.ToString & "<br>"
            thisEmail &= "OS System: " & My.Computer.Info.OSFullName & "<br>"
            thisEmail &= "TotalPhysicalMemory: " & My.Computer.Info.TotalPhysicalMemory

        Catch ex As Exception
        End Try
    End Sub



#Region "DataBase"

    ''' <summary>
    ''' Started on the worker thread by OnPrepareConnections and passed to the UI thread, where it
    ''' runs. It returns at once when there is no InstalacionID. Whatever happens, the Finally
    ''' re-enables the login controls and closes the splash.
    ''' </summary>
    Private Sub loadConnections()
        If Me.InvokeRequired Then
            Try
                ' The worker thread does nothing except this Invoke, so all form and configuration
                ' access below happens on the UI thread.
                Me.Invoke(New MethodInvoker(AddressOf Me.loadConnections))
            Catch ex As Exception
                Debug.debugg.debugLog(ex, curConf.developingMachine, curConf.developingMachine)
            End Try
            Return
        End If
        Try
            If oDataBase.oConfig.InstalacionID = Nothing Then Return
            ' This Try reports every failure of the connection and update steps and passes it on
            ' to the outer handler, which classifies it.
            Try
                ' A new DataBase is built from the current oConfig and replaces oDataBase. The
                ' form's oConfig is then taken from the new instance's config.
                oDataBase = New DataBase("ENTERPRISE_KEY_PLACEHOLDER", curConf.serverSystemID, oDataBase.oConfig)
                Me.oConfig = Me.oDataBase.oConfig
                ' TopMost is dropped during the adapter copy and the version update, and restored
                ' only if both finish. On failure, the Finally leaves it False.
                Me.TopMost = False
                Me.oDBupdate.copyAdapters(Me.oDataBase.coreDataCopy)
                Me.oDBupdate.updateDBVersion()
                Me.TopMost = True
                Me.Focus()
            Catch ex As Exception
                Debug.debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
                Throw
            End Try
        Catch ex As Exception
            Debug.debugg.debugLog(ex, curConf.developingMachine, curConf.developingMachine)
            ' Failures are sorted by the text of ex.ToString, so matching text from inner
            ' exceptions also counts. Any SqlException first marks needToReconnect.
            If ex.ToString.Contains("SqlException (0x80131904)") Then
                curConf.needToReconnect = True
                ' On an installation system with a local database, the first SQL failure triggers
                ' a single call to authenticate; the isAuthenticationReloaded flag sends a second
                ' failure to the messages below. On an installation system with a non-local
                ' database, this branch shows nothing.
                If Not Me.isAuthenticationReloaded And curConf.InstallationSystem Then
                    If Me.oDataBase.oConfig.isCurDataBaseLocal Then
                        Me.isAuthenticationReloaded = True
                        Me.authenticate()
                    End If
                Else
                    ' The message depends on two flags. For example, InstallationSystem False with
                    ' isCurDataBaseLocal True gives the advice to restart the main PC and check
                    ' the network and firewall.
                    If curConf.InstallationSystem Then
                        If Me.oDataBase.oConfig.isCurDataBaseLocal Then
                            Me.handleException("No se pudo localizar el servidor SQL.  Favor reiniciar su equipo y trate de nuevo.")
                        Else
                            Me.handleException("No se pudo localizar el servidor SQL.  Favor contactarnos para asistirle.")
                        End If
                    Else
                        If Me.oDataBase.oConfig.isCurDataBaseLocal Then
                            Me.handleException("No se pudo localizar el servidor SQL.  Favor reiniciar su PC principal/Servidor, revisar que haya red entre ambas PC, que no esté bloqueado por su firewall y trate de nuevo.")
                        Else
                            Me.handleException("No se pudo localizar el servidor SQL.  Revise que haya integrado las configuraciones correctamente y que el servidor no tenga restricciones en el firewall.")
                        End If
                    End If
                    Me.credencialBox.Enabled = True
                    Me.cmdEntrar.Enabled = True
                    Try
                        Debug.debugg.handleMessage("No se pudo localizar el servidor SQL.  Favor contactarnos para asistirle.")
                    Catch : End Try
                End If

            ElseIf ex.ToString.Contains("System.NullReferenceException") Then
                ' A NullReferenceException gets the same four messages as an SQL failure, but
                ' without setting needToReconnect or retrying authentication.
                If curConf.InstallationSystem Then
                    If Me.oDataBase.oConfig.isCurDataBaseLocal Then
                        Me.handleException("No se pudo localizar el servidor SQL.  Favor reiniciar su equipo y trate de nuevo.")
                    Else
                        Me.handleException("No se pudo localizar el servidor SQL.  Favor contactarnos para asistirle.")
                    End If
                Else
                    If Me.oDataBase.oConfig.isCurDataBaseLocal Then
                        Me.handleException("No se pudo localizar el servidor SQL.  Favor reiniciar su PC principal/Servidor, revisar que haya red entre ambas PC, que no esté bloqueado por su firewall y trate de nuevo.")
                    Else
                        Me.handleException("No se pudo localizar el servidor SQL.  Revise que haya integrado las configuraciones correctamente y que el servidor no tenga restricciones en el firewall.")
                    End If
                End If
                Me.credencialBox.Enabled = True
                Me.cmdEntrar.Enabled = True
                Try
                    Debug.debugg.handleMessage("No se pudo localizar el servidor SQL.  Favor contactarnos para asistirle.")
                Catch : End Try
            Else
                ' Any other failure shows the full exception text, masked by handleException.
                Me.handleException(ex.ToString)
                Try
                    Debug.debugg.handleMessage(ex, curConf.developingMachine, True)
                Catch : End Try
                ' Rethrown after the message is shown, to the caller or, from the worker thread,
                ' to its Invoke, which logs it. The Finally still runs first.
                Throw ex
            End If
        Finally
            ' Runs on every path, including the early return for a missing InstalacionID.
            Me.TopMost = False
            Me.credencialBox.Enabled = True
            Me.cmdEntrar.Enabled = True
            If Not IsNothing(Me.nextSplash) Then Me.nextSplash.Close()
        End Try
    End Sub

#End Region



#Region "events"
    ''' <summary>
    ''' During an update the form stays on top unless a new version was found. The status text is
    ''' copied into the oModoDeUso group box when that form exists. Errors are swallowed because
    ''' this handler only repaints.
    ''' </summary>
    Private Sub refrheshing(ByVal statusMessage As String) Handles Me.doRefresh
        Try
            If curConf.doingUpdate Then
                Me.TopMost = Not curConf.foundNewVersion
            End If
            If Not IsNothing(Me.oModoDeUso) Then
                Me.oModoDeUso.gbxAsistencia.Text = statusMessage
                Me.oModoDeUso.Activate()
                Me.oModoDeUso.Refresh()
            End If
            Me.Activate()
            Me.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each PrepareConnections event starts a new thread and replaces threadLoadConnections; that
    ''' thread only hands loadConnections to the UI thread. If the thread fails to start, the error
    ''' goes to the debug handler on a development machine and to the user otherwise.
    ''' </summary>
    Private Sub OnPrepareConnections() Handles Me.PrepareConnections
        Try
            Me.threadLoadConnections = New Thread(AddressOf Me.loadConnections)
            Me.threadLoadConnections.Start()
        Catch ex As Exception
            If curConf.developingMachine Then
                Debug.debugg.handleMessage(ex, curConf.developingMachine, curConf.developingMachine)
            Else
                Me.handleException(ex.ToString)
            End If
        End Try
    End Sub

#End Region

End Class
