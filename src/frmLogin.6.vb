Imports Config
Imports Config.curConf
Imports coreTypes
Imports CoreDB
Imports CoreDB.DataBase
Imports CoreDB.coreData
Imports loanBase
Imports Debug
Imports Debug.debugg
Imports CoreBase
Imports DocPortes
Imports System.Net
Imports System.IO
Imports System.Data.SqlClient


Partial Public Class frmLogin
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles the login window's menu items and buttons, and includes a one-off data repair
    ''' routine. The handlers open the about box, the help and pricing pages, the login, the
    ''' assistance form, password and credential recovery, font-size and server settings, the
    ''' encapsulation toggle, startup preparation, and patch download. Most handlers use the same
    ''' error path: handleMessage with full detail when developingMachine is set, otherwise
    ''' handleException with the exception text. The assistance and patch handlers share the form's
    ''' oDataBase, calling loadConnections first when it is Nothing. fixCmdSub works only through
    ''' oDataBase's table adapters, and it reuses that object's row fields as loop cursors.
    ''' </summary>
    Private Sub ACercaDeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ACercaDeToolStripMenuItem.Click

        Try

            Dim acercaCuadro As New frmACerca()
            ' The database name comes from oDataBase and the logo is borrowed from the nextSplash
            ' form, so both must already exist; if either is Nothing, the Catch only logs the
            ' error.
            acercaCuadro.lblDBName.Text = Me.oDataBase.retrieveDataBase
            acercaCuadro.logoPictureBox.Image = nextSplash.logoPictureBox.Image
            acercaCuadro.ShowDialog()

        Catch ex As Exception
            debugLog(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Any failure to start Explorer is ignored by the empty Catch, so the user sees nothing.
    ''' </summary>
    Private Sub EntrenamientoGratisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EntrenamientoGratisToolStripMenuItem.Click

        Try

            Shell("Explorer.exe https://www.vendor.example/DemoVirtual.aspx", AppWinStyle.NormalFocus)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' All login work is in authenticate; only how errors are reported depends on
    ''' developingMachine.
    ''' </summary>
    Private Sub cmdEntrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntrar.Click
        Try
            authenticate()
        Catch ex As Exception
            If developingMachine Then

                handleMessage(ex, developingMachine, developingMachine)
            Else
                handleException(ex.ToString)
            End If

        End Try

    End Sub

    Private Sub IniciarSesiónDeAsistenciaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IniciarSesiónDeAsistenciaToolStripMenuItem.Click

        Dim newLoanManager As loanManager = Nothing

        Try

            ' Connections are loaded on demand, so this menu item also works before anyone has
            ' logged in.
            If IsNothing(oDataBase) = True Then
                loadConnections()
            End If
            ' The new manager gets oDataBase's connection and a copy of its adapters, so the
            ' assistance form works through its own loanManager.
            newLoanManager = New loanManager
            newLoanManager.dbConnect = Me.oDataBase.dbConnect
            newLoanManager.copyAdapters(Me.oDataBase.coreDataCopy)
            oFrmAsistencia = New frmAsistencia(newLoanManager, oDataBase.downloadParametro(Parametros.NombreDeEmpresa, ""), " ")
            ' Making the login window the Owner keeps the assistance form in front of it and ties
            ' the two windows together for minimizing and closing.
            oFrmAsistencia.Owner = Me
            oFrmAsistencia.Show()

        Catch ex As Exception

            debugLog(ex)

        End Try

    End Sub


    Private Sub UsandoUsuarioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsandoUsuarioToolStripMenuItem.Click

        Dim frmInput As frmInput = Nothing
        Dim newCredentials As New credentias

        Try

            ' Answering No stops here, before any input is requested or any database call is made.
            If MsgBox("Con esta función " & curConf.curPresTentType.ToString & " va a recuperar su clave y enviársela al correo electrónico que tiene agregado para este propósito.  Asegúrese de que su correo sólo puede ser accedido por usted.  ¿Desea proseguir?", vbYesNo, "Recuperar Clave") = vbNo Then
                Exit Sub
            End If

            ' frmInput is reused as a generic one-field prompt by relabeling its amount label as a
            ' user-name label.
            frmInput = New frmInput
            frmInput.Owner = Me
            frmInput.lblMonto.Text = "Usuario:"
            frmInput.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            frmInput.ShowDialog()

            ' The prompt reports cancellation through operacioCancelada, not through a dialog
            ' result, so that flag is checked first.
            If frmInput.operacioCancelada Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If

            ' A string compared with Nothing is compared as empty in VB, so only a non-empty entry
            ' is passed on.
            If frmInput.txtMonto.Text <> Nothing Then
                ' Recovery by user name uses the existing oDataBase unchanged; if it is Nothing,
                ' the call fails into the Catch.
                oDataBase.recuperarClave(frmInput.txtMonto.Text)
            End If


        Catch ex As Exception
            If developingMachine Then
                handleMessage(ex, developingMachine, developingMachine)
            Else
                handleException(ex.ToString)
            End If

        End Try

    End Sub


    Private Sub UsandoEmailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsandoEmailToolStripMenuItem.Click


        Dim frmInput As frmInput = Nothing
        Dim newCredentials As New credentias

        Try

            If MsgBox("Con esta función " & curConf.curPresTentType.ToString & " va a recuperar sus credenciales y enviárselas al correo electrónico que tiene agregado para este propósito.  Asegúrese de que su correo sólo puede ser accedido por usted.  ¿Desea proseguir?", vbYesNo, "Recuperar Clave") = vbNo Then
                Exit Sub
            End If

            frmInput = New frmInput
            frmInput.Owner = Me
            ' Autocomplete is turned off so earlier entries are not offered in the email box.
            frmInput.txtMonto.AutoCompleteMode = AutoCompleteMode.None
            frmInput.lblMonto.Text = "Email:"
            frmInput.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            frmInput.ShowDialog()

            If frmInput.operacioCancelada Then
                handleMessage("La operación ha sido cancelada.")
                Exit Sub
            End If

            If frmInput.txtMonto.Text <> Nothing Then
                ' The right-hand side runs before the assignment, so the old oDataBase must exist
                ' to supply its oConfig; the new DataBase then replaces it for the rest of the
                ' form.
                Me.oDataBase = New DataBase("dnp8A7CTNU2V987BDF098DFUVAPF78TVPWE890709a|u908AY0987od7ifsty370y07896SDBR897YAW4097|8689e78sr6a8765F7657645c7utC4576c4765er786|V685c78c4x7637634CYTvfr8uTYIOby7TC47634x563|65ecYU6R7c4EX52zerCVI6TRIU76v8VR656x345635ctYUG7|86C5456C4X65EXd76eCIU6V87CR634X76vtiuvt67C46534X|564ex76T876b8yt7C4X563z256W35234X76478c45YU|34X763456CR765786v87CV784634X5y437563754x4765C87rviUT69|8BY78nmoHNMLMjLBY87v56R4YUC65C5E474X3yciut6vjKBGIOUGY|IO65C64c76C4576R7IV6TRkyti5678965vUITRVCV6U4UYTVFIvtri65|iinyuBGIUTRC754c765vrygbuiyI|UTRCV65C7UYVTKJGv8t6rv7bhklnmfv|yuxc4t345ZX35647654c7TVN7YLOMIu0b67|C45U5YV7844365212544EUtvri6uTI", curConf.serverSystemID, Me.oDataBase.oConfig)
                ' A SqlConnection is built from the new instance's connection string and stored in
                ' both presTentDBConnect and presTentConnect before recuperarCredenciales runs.
                Me.oDataBase.presTentDBConnect = New SqlConnection(Me.oDataBase.retrievePresTentConString)
                Me.oDataBase.presTentConnect = Me.oDataBase.presTentDBConnect
                oDataBase.recuperarCredenciales(frmInput.txtMonto.Text)
            End If


        Catch ex As Exception
            If developingMachine Then
                handleMessage(ex, developingMachine, developingMachine)
            Else
                handleException(ex.ToString)
            End If

        End Try

    End Sub
    Private Sub TamañoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TamañoToolStripMenuItem.Click

        Try

            ' The dialog gets the current font, but the new size is read afterwards from
            ' curConf.presTentWindowsSize rather than from the dialog; the font family stays the
            ' same.
            Me.oFrmSize = New frmSize(Me.Font)
            oFrmSize.ShowDialog()
            Me.Font = New Drawing.Font(Me.Font.FontFamily, curConf.presTentWindowsSize)

        Catch ex As Exception

            If developingMachine Then
                handleMessage(ex, developingMachine, developingMachine)

            Else
                handleException(ex.ToString)
            End If

        End Try


    End Sub

    Private Sub ServidorIPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServidorIPToolStripMenuItem.Click

        Try

            ' The feature is allowed only when PresTentReg is exactly 29 characters and splits on
            ' "-" into 6 parts; for example, six four-character groups joined by five dashes give
            ' 24 + 5 = 29 characters and pass.
            Dim pregunteLicencia As Boolean = False

            ' Comparing with Nothing also matches an empty registration string, so an empty value
            ' also asks about a license.
            If curConf.PresTentReg = Nothing Then
                pregunteLicencia = True
            Else
                If curConf.PresTentReg.Length = 29 Then
                    If curConf.PresTentReg.Split("-").Length <> 6 Then
                        pregunteLicencia = True
                    End If
                Else
                    pregunteLicencia = True
                End If
            End If

            If pregunteLicencia Then

                Dim nLicencia As String = "Su licencia no permite acceso a esta función.  ¿Desea ver los precios de las licencias?"

                If MsgBox(nLicencia, vbYesNo) = vbYes Then

                    ' Each product type opens its own pricing page; any other type opens nothing.
                    Select Case curConf.curPresTentType
                        Case presTentType.Prestamento
                            Shell("Explorer.exe https://www.vendor.example/ComprarPresTentOferta.aspx", AppWinStyle.NormalFocus)
                        Case presTentType.PrestamentoPRO
                            Shell("Explorer.exe https://www.vendor.example/ComprarTalteNoOferta.aspx", AppWinStyle.NormalFocus)
                        Case presTentType.Presterativa
                            Shell("Explorer.exe https://www.vendor.example/ComprarPresterativaOferta.aspx", AppWinStyle.NormalFocus)
                    End Select

                End If

                ' The handler leaves here whether or not the user chose to see prices, so an
                ' unlicensed user never reaches the server prompt.
                Exit Sub

            End If

            ' The prompt is pre-filled with the current hostingServer so the user can edit the
            ' existing value.
            Dim updateOption As New frmLongInput
            updateOption.StartPosition = FormStartPosition.CenterParent
            updateOption.Owner = Me
            updateOption.txtPais.AutoCompleteMode = AutoCompleteMode.None
            updateOption.txtPais.Text = oDataBase.oConfig.hostingServer
            updateOption.lblMonto.Text = "Servidor/IP"
            updateOption.ShowDialog()

            If updateOption.operacioCancelada Then
                handleMessage("La operación ha sido cancelada por el usuario")
                Exit Sub
            End If

            ' An empty entry keeps the old server; a non-empty one is written into
            ' oDataBase.oConfig.
            If updateOption.txtPais.Text <> Nothing Then
                Me.oDataBase.oConfig.hostingServer = updateOption.txtPais.Text
            End If

        Catch ex As Exception

            If developingMachine Then

                handleMessage(ex, developingMachine, developingMachine)
            Else
                handleException(ex.ToString)
            End If

        End Try
    End Sub

    Private Sub EncapsularToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EncapsularToolStripMenuItem.Click

        Try

            ' The toggle is ignored until loginLoaded is set; the Checked state is flipped by code
            ' and copied into curConf.encapsular. Errors are ignored.
            If loginLoaded Then

                EncapsularToolStripMenuItem.Checked = Not EncapsularToolStripMenuItem.Checked
                curConf.encapsular = EncapsularToolStripMenuItem.Checked

            End If

        Catch ex As Exception

        End Try


    End Sub

    Private Sub PrepararToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrepararToolStripMenuItem.Click

        Try

            ' Same action as cmdPreparar; both call modoDeInicio.
            modoDeInicio()

        Catch ex As Exception
            If developingMachine Then
                handleMessage(ex, developingMachine, developingMachine)

            Else
                handleException(ex.ToString)
            End If

        End Try


    End Sub

    Private Sub ActualizarConParcheToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualizarConParcheToolStripMenuItem.Click
        ' The outer Try only catches failures the inner handler does not, such as from creating
        ' the WebClient or from the reporting calls themselves, and logs them according to
        ' curConf.displayMessages.
        Try
            Dim wClient As New WebClient
            Dim newLoanManager As loanManager = Nothing

            Try

                If IsNothing(oDataBase) = True Then
                    loadConnections()
                End If

                newLoanManager = New loanManager
                newLoanManager.dbConnect = Me.oDataBase.dbConnect
                newLoanManager.copyAdapters(Me.oDataBase.coreDataCopy)
                oFrmAsistencia = New frmAsistencia(newLoanManager, oDataBase.downloadParametro(Parametros.NombreDeEmpresa, ""), " ")
                ' checkSupport sets clienteAlDia, and the download only happens when that flag is
                ' true.
                oFrmAsistencia.checkSupport()

                If oFrmAsistencia.clienteAlDia Then
                    If Not Directory.Exists(curConf.EvrifenParcheDir) Then
                        Directory.CreateDirectory(curConf.EvrifenParcheDir)
                    End If
                    Try
                        If File.Exists(curConf.EvrifenParcheDir & "\SistemaParche.exe") Then
                            File.Move(curConf.EvrifenParcheDir & "\SistemaParche.exe", curConf.EvrifenParcheDir & "\SistemaParche" & Application.ProductVersion.Replace(".", "") & ".exe")
                        End If
                    Catch ex2 As Exception

                    End Try
                    ' With BaseAddress set, the relative name "SistemaParche.exe" in DownloadFile
                    ' is resolved against the download server.
                    wClient.BaseAddress = curConf.servidorFTP
                    wClient.Credentials = New NetworkCredential("<FTP_USER>", "<FTP_PASSWORD>")
                    wClient.DownloadFile("SistemaParche.exe", curConf.EvrifenParcheDir & "\SistemaParche.exe")
                    ' First the folder is opened, then the downloaded program is passed to
                    ' Explorer to start; both paths are quoted so spaces in the directory do not
                    ' split them.
                    Shell("Explorer.exe """ & curConf.EvrifenParcheDir & """", AppWinStyle.NormalFocus)
                    Shell("Explorer.exe """ & curConf.EvrifenParcheDir & "\SistemaParche.exe""", AppWinStyle.NormalFocus)
                End If

            Catch ex As Exception
                debugLog(ex)
                If developingMachine Then
                    handleMessage(ex, developingMachine, developingMachine)
                Else
                    handleException(ex.ToString)
                End If
            End Try

        Catch ex As Exception
            debugLog(ex, curConf.displayMessages)
        End Try


    End Sub


    Private Sub cmdPreparar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreparar.Click

        Try

            modoDeInicio()

        Catch ex As Exception
            If developingMachine Then
                handleMessage(ex, developingMachine, developingMachine)

            Else
                handleException(ex.ToString)
            End If

        End Try

    End Sub
#Region "Fix"
    ''' <summary>
    ''' Repairs receipts in two passes. Pass one covers every cuota whose receipts total more than
    ''' its amount; its old receipts are replaced under a fresh number, and all references are
    ''' renamed. Pass two covers loans whose receipts cover their paid cuotas; it links the first N
    ''' distinct receipts to cuota numbers 1 to N.
    ''' </summary>
    Private Sub fixCmdSub()
        ' The counter is increased before use, so the first candidate is "R" & Format(2,
        ' "0000000") = "R0000002". Because it is kept across cuotas, numbers already tried are not
        ' tested again.
        Dim cuotaIDNumero As Int64 = 1
        Dim reciboNuevo As String = Nothing
        Dim reciboViejo As String = Nothing
        Dim sumaRecibos As Decimal
        Dim sumaCuotas As Decimal
        Dim diffData As Decimal
        Dim monedas As Short
        Dim curRecibos As String
        Dim countCuotas As Short
        Try

            lblStatus.Visible = True

            btnProgressBar.Visible = True


            Me.oDataBase.spPrestamosTable = Me.oDataBase.spPrestamosTA.spPrestamosEtapas(PrestamoTipoID.PrestamosDelCliente, 5, 5, 250, 9, 250, 250, 250)
            Me.oDataBase.spCuotasTable = Me.oDataBase.spCuotasTA.spCuotas

            ' The maximum is one step per cuota, plus 10 after saving, plus one per loan. For 40
            ' cuotas and 5 loans it is 55, which matches the increments below.
            btnProgressBar.Maximum = Me.oDataBase.spCuotasTable.Count + Me.oDataBase.spPrestamosTable.Count + 10
            ' A new, empty receipts table collects the replacement rows so they can all be
            ' inserted by the single Update after the loop.
            Me.oDataBase.spRecibosTable = New cobrosDS.spRecibosDataTable
            btnProgressBar.Value = 0
            'Actualizar numero de recibos

            For Each Me.oDataBase.spCuotasRow In Me.oDataBase.spCuotasTable

                If Me.oDataBase.spCuotasRow.IsReciboNull = False Then

                    reciboNuevo = Nothing
                    reciboViejo = Me.oDataBase.spCuotasRow.Recibo
                    lblStatus.Text = "Revisando cuotaID " & Me.oDataBase.spCuotasRow.CuotaID & " R " & reciboViejo
                    refrheshing(Me.Text)

                    ' Only overpaid cuotas are changed. For example, a cuota of 100 whose saldado
                    ' receipts sum to 200 is processed, while one summing to exactly 100 is
                    ' skipped.
                    If CDec(Me.oDataBase.spRecibosTA.spRecibosCuotaIDMonto(Me.oDataBase.spCuotasRow.CuotaID, reciboViejo, EmpresaGrupoID.PrestamosEvrifen, Me.oDataBase.spCuotasRow.PrestamoID, 1, SolicitudConceptoID.Cuota, EstadoPagoID.Saldado)) > Me.oDataBase.spCuotasRow.Monto Then

                        lblStatus.Text = "Procesando cuotaID " & Me.oDataBase.spCuotasRow.CuotaID & " R " & reciboViejo
                        refrheshing(Me.Text)



                        ' New numbers are tried one at a time until spReciboCount finds no receipt
                        ' with that number.
                        Do

                            cuotaIDNumero += 1
                            reciboNuevo = "R" & Format(cuotaIDNumero, "0000000")
                        Loop While Me.oDataBase.spRecibosTA.spReciboCount(reciboNuevo) > 0

                        ' The old receipts and abonos for this cuota are deleted before the single
                        ' replacement receipt is added, so the amount is not counted twice.
                        Me.oDataBase.spRecibosTA.spDeleteRecibosCuotaIDTiposDeCobros(Me.oDataBase.spCuotasRow.CuotaID, reciboViejo, EmpresaGrupoID.PrestamosEvrifen, SolicitudConceptoID.Cuota, EstadoPagoID.Saldado)
                        Me.oDataBase.spAbonosTA.spDeleteAbonosCuotaID(Me.oDataBase.spCuotasRow.CuotaID, reciboViejo, EmpresaGrupoID.PrestamosEvrifen, SolicitudConceptoID.Cuota, EstadoPagoID.Saldado)


                        Me.oDataBase.processIndex(IndexesID.ReciboEmpresa, 0, 1, 2)

                        ' This change is in memory only; it is saved with the spCuotasTA.Update
                        ' after the loop.
                        Me.oDataBase.spCuotasRow.Recibo = reciboNuevo
                        Me.oDataBase.spRecibosRow = Me.oDataBase.spRecibosTable.NewspRecibosRow

                        With Me.oDataBase.spRecibosRow
                            .Recibo = reciboNuevo
                            .PrestamoID = Me.oDataBase.spCuotasRow.PrestamoID
                            .Monto = Me.oDataBase.spCuotasRow.Monto
                            .OficinaID = Me.oDataBase.spPrestamosTA.spOficinaIDPrestamoID(Me.oDataBase.spCuotasRow.PrestamoID)
                            .CobradoPorEID = 1
                            .Estado = 1
                            .Fecha = Me.oDataBase.spCuotasRow.FechaSaldada
                            .FechaRegistrado = Me.oDataBase.spCuotasRow.FechaSaldada
                            .EmpleadoID = 1
                            .CuotaID = Me.oDataBase.spCuotasRow.CuotaID
                            .CuotaNumero = Me.oDataBase.spCuotasRow.Numero
                            .FormaDeCobro = 0
                            ' Ingreso is the interest part of the cuota, rounded to
                            ' oConfig.decimalPlaces; for example, Monto 110.00 and Principal
                            ' 100.00 give 10.00.
                            .Ingreso = Decimal.Round(Me.oDataBase.spCuotasRow.Monto - Me.oDataBase.spCuotasRow.Principal, Me.oConfig.decimalPlaces)
                            .TipoDeCobro = TipoDeCobroID.Cuota
                            .SetNominaIDNull()
                        End With

                        Me.oDataBase.spRecibosTable.AddspRecibosRow(Me.oDataBase.spRecibosRow)

                        ' Rows in other tables that still carry the old number (charges, late
                        ' fees, abonos, insurance payments and receipts) are renamed to the new
                        ' number.
                        Me.oDataBase.spCostosLegalesTA.spUpdateCargosRecibos(reciboNuevo, reciboViejo)
                        Me.oDataBase.spMorasTA.spUpdateMorasRecibos(reciboNuevo, reciboViejo)
                        Me.oDataBase.spAbonosTA.spUpdateAbonosRecibo(reciboNuevo, reciboViejo)
                        Me.oDataBase.spSegurosPagosTA.spUpdateSegurosRecibos(reciboNuevo, reciboViejo)
                        Me.oDataBase.spRecibosTA.spUpdateRecibos(reciboNuevo, reciboViejo)

                    End If

                End If

                btnProgressBar.Value += 1
                refrheshing(Me.Text)
            Next

            ' Receipts are written before cuotas, so new receipt numbers exist when the cuotas
            ' that point to them are saved.
            Me.oDataBase.spRecibosTA.Update(Me.oDataBase.spRecibosTable)
            Me.oDataBase.spCuotasTA.Update(Me.oDataBase.spCuotasTable)

            btnProgressBar.Value += 10
            refrheshing(Me.Text)


            monedas = 0
            sumaRecibos = 0 : sumaCuotas = 0 : diffData = 0 : curRecibos = Nothing : countCuotas = 0
            For Each Me.oDataBase.spPrestamosRow In Me.oDataBase.spPrestamosTable

                lblStatus.Text = "Revisando Préstamo " & Me.oDataBase.spPrestamosRow.PrestamoID
                refrheshing(Me.Text)

                ' curRecibos starts as "|" and each number is added followed by "|", for example
                ' "|R0000002|R0000005|". Searching for "|number|" avoids matching one number that
                ' is part of another.
                sumaCuotas = 0 : sumaRecibos = 0 : curRecibos = "|" : countCuotas = 0
                sumaCuotas = Me.oDataBase.spCuotasTA.spCuotasMontoPrestamoIDEstado(Me.oDataBase.spPrestamosRow.PrestamoID, EstadoPagoID.Saldado)
                sumaRecibos = Me.oDataBase.spRecibosTA.spRecibosPrestamoIDEstadoTipoDeCobroTotalCobrado(Me.oDataBase.spPrestamosRow.PrestamoID, EmpresaGrupoID.PrestamosEvrifen, EstadoPagoID.Saldado, EstadoCobroID.Legitimo, PrestamoTipoID.PrestamosDelCliente, TipoDeCobroID.Cuota)

                ' Loans whose saldado receipts total less than their saldada cuotas are skipped
                ' entirely.
                If sumaRecibos >= sumaCuotas Then

                    Me.oDataBase.spCuotasTA.spCuotasPrestamoIDEstadoCount(Me.oDataBase.spPrestamosRow.PrestamoID, EstadoPagoID.Saldado)
                    ' monedas is the whole number of installments the receipts pay. For example,
                    ' 350 / 100 = 3.5, whose text splits on "." or "," to give 3, whatever the
                    ' decimal separator. A MontoPorPagos of zero throws, which ends the repair
                    ' through the outer Catch.
                    diffData = sumaRecibos / Me.oDataBase.spPrestamosRow.MontoPorPagos
                    monedas = CShort(diffData.ToString.Replace(".", "|").Replace(",", "|").Split("|").GetValue(0))
                    Me.oDataBase.spRecibosTable = Me.oDataBase.spRecibosTA.spRecibosListPrestamoIDEstado(Me.oDataBase.spPrestamosRow.PrestamoID, EmpresaGrupoID.PrestamosEvrifen, EstadoPagoID.Saldado, PrestamoTipoID.PrestamosDelCliente, 12, EstadoCobroID.Legitimo)

                    For Each Me.oDataBase.spRecibosRow In Me.oDataBase.spRecibosTable

                        If curRecibos.Contains("|" & Me.oDataBase.spRecibosRow.Recibo & "|") = False Then

                            curRecibos &= Me.oDataBase.spRecibosRow.Recibo & "|"

                            ' Each new receipt, in list order, is assigned to the next cuota
                            ' number, up to monedas; receipts beyond that count are only recorded
                            ' in curRecibos.
                            If countCuotas < monedas Then
                                countCuotas += 1
                                lblStatus.Text = "Revisando Préstamo " & Me.oDataBase.spPrestamosRow.PrestamoID & " R=" & Me.oDataBase.spRecibosRow.Recibo & " C " & countCuotas
                                refrheshing(Me.Text)
                                ' This replaces spCuotasTable with the single cuota for this loan
                                ' and number; the first-pass table is no longer needed here.
                                Me.oDataBase.spCuotasTable = Me.oDataBase.spCuotasTA.spCuota(Me.oDataBase.spRecibosRow.PrestamoID, countCuotas)
                                If Me.oDataBase.spCuotasTable.Count > 0 Then
                                    Me.oDataBase.spCuotasRow = Me.oDataBase.spCuotasTable.Item(0)
                                    ' Old altered-cuota records for this receipt number are
                                    ' deleted before a new one is added, so running the repair
                                    ' again does not leave duplicates. The cuota is then marked
                                    ' saldado with the receipt's date and number.
                                    Me.oDataBase.spCuotasAlteradasTA.spDeleteWithReciboNumero(Me.oDataBase.spRecibosRow.Recibo)
                                    Me.oDataBase.addCuotaAlterada(Me.oDataBase.spCuotasRow, Me.oDataBase.spRecibosRow.Recibo, Me.oDataBase.spRecibosRow.CobradoPorEID)
                                    Me.oDataBase.spCuotasTA.spUpdateCuotaRecibo(Me.oDataBase.spRecibosRow.Fecha, EstadoPagoID.Saldado, Me.oDataBase.spRecibosRow.Recibo, Me.oDataBase.spRecibosRow.PrestamoID, countCuotas)
                                Else
                                    ' When no cuota has that number, only the status changes, but
                                    ' countCuotas has already advanced, so the next receipt goes
                                    ' to the next number.
                                    lblStatus.Text = "Saltando Préstamo " & Me.oDataBase.spPrestamosRow.PrestamoID & " R=" & Me.oDataBase.spRecibosRow.Recibo & " C " & countCuotas
                                    refrheshing(Me.Text)
                                End If
                            End If
                        End If
                    Next
                End If

                btnProgressBar.Value += 1
                refrheshing(Me.Text)

            Next

            ' The repair button is hidden and fixCmd cleared only after both passes succeed; on an
            ' exception the text is shown in a MsgBox and the button remains.
            cmdFix.Visible = False
            Config.curConf.fixCmd = False
            MsgBox("La Reparación ha terminado.")
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' The status label and progress bar are hidden whether the repair finished or failed.
            lblStatus.Visible = False
            btnProgressBar.Visible = False
        End Try

    End Sub


#End Region


End Class
