' Loads startup settings, shows a confirmation dialog for a new loan, and reports collection
' totals in the form's status bar, all on a partial form class. Settings are pulled through
' oLoans.downloadParametro into curConf, and each read is tried twice before it is given up.
' confirmPdata copies fields of aContract.PrestamoRow and related rows into the list of a
' frmConfirmDatos dialog and returns what that dialog records. calcularPorCobrar and
' montoTotalAtrasado choose a loan query by the employee's role, then loop over the rows, and both
' overwrite shared row and table fields on oLoans as they go.
Imports System.Text
Imports CoreDB.cobrosDS
Imports CoreDB.prestamosDS
Imports CoreBase
Imports System.IO
Imports ProBase
Imports coreTypes
Imports coreTypes.Incurrimiento
Imports Documentos
Imports Config
Imports Debug

Partial Public Class frmPresTent
    Inherits Form

    ''' <summary>
    ''' Reads the seizure cost and date format from stored parameters, records the form's position
    ''' and width in curConf, and loads an optional UTF-8 text file from the working directory into
    ''' palabrasPersonalizadas. Any failure outside the inner retries is only logged, so the form
    ''' keeps whatever values it had before.
    ''' </summary>
    Private Sub loadParametros()
        Dim palabrasPerBy() As Byte = {}
        Dim utf8 As UTF8Encoding = New UTF8Encoding
        Dim readParam As String = Nothing
        Dim Pt As Point = New Point
        Try
            ' When the first download fails, the same call is tried once more. Both exceptions are
            ' logged, and the first is logged after the retry, so a failure that then succeeds
            ' still shows up in the log. The value 25000 is the default handed to
            ' downloadParametro.
            Try
                curConf.costoEmbargo = oConfig.toDecimal(oLoans.downloadParametro(Parametros.embargo, 25000), False, False)
            Catch ex As Exception
                Try
                    curConf.costoEmbargo = oConfig.toDecimal(oLoans.downloadParametro(Parametros.embargo, 25000), False, False)
                Catch ex2 As Exception
                    debugg.debugLog(ex2, curConf.developingMachine)
                End Try
                debugg.debugLog(ex, curConf.developingMachine)
            End Try
            Try
                ' Swaps every "a" for "y" in the stored format, so a pattern written as
                ' "dd/MM/aaaa" becomes the .NET pattern "dd/MM/yyyy". The current
                ' curConf.dateFormat is the fallback.
                curConf.dateFormat = oLoans.downloadParametro(Parametros.dateFormat, curConf.dateFormat).ToString.Replace("a", "y")
            Catch ex As Exception
                Try
                    curConf.dateFormat = oLoans.downloadParametro(Parametros.dateFormat, curConf.dateFormat).ToString.Replace("a", "y")
                Catch ex2 As Exception
                    debugg.debugLog(ex2, curConf.developingMachine)
                End Try
                debugg.debugLog(ex, curConf.developingMachine)
            End Try

            readParam = Nothing
            ' A stored value of "x|y" would put the form at that x and at y minus the form's
            ' height. In the other case the form's current Left|Top is written back as its
            ' position.
            If readParam <> Nothing Then
                Pt.X = CInt(readParam.Split("|").GetValue(0))
                Pt.Y = Integer.Parse(readParam.Split("|").GetValue(1)) - Me.Size.Height
                Me.Location = Pt
            Else
                curConf.presTentPos = Me.Left & "|" & Me.Top
            End If
            ' Only the width is recorded here, and the height part is always stored as 0.
            curConf.formSize = Me.Width & "|" & 0
            'paladras personalizadas
            If File.Exists(System.Environment.CurrentDirectory & "\pd.pdi") Then
                palabrasPerBy = File.ReadAllBytes(System.Environment.CurrentDirectory & "\pd.pdi")
                ' An empty file is skipped, so palabrasPersonalizadas keeps its earlier value.
                If palabrasPerBy.Length > 0 Then palabrasPersonalizadas = utf8.GetString(palabrasPerBy)
            End If

        Catch ex As Exception
            debugg.debugLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Moves the login splash progress bar to 90 as this form loads. It also turns off cross-thread
    ''' call checks for every control in the application, because that setting is static.
    ''' </summary>
    Private Sub frmPresTent_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Control.CheckForIllegalCrossThreadCalls = False
            oLogin.nextSplash.loadProgressBar.Value = 90

            ' The timestamped progress note is emitted only on a development machine.
            If curConf.developingMachine Then debugg.handleMessage("Progress 90 at " & Now.ToLongTimeString, "LoadProgress", curConf.developingMachine, curConf.developingMachine)
        Catch ex As Exception
            debugg.debugLog(ex)
        Finally
            Try

            Catch ex2 As Exception

            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Makes the client and loan tool strips of the other forms visible. If one assignment throws,
    ''' the strips after it stay as they were.
    ''' </summary>
    Private Sub displayToolBars()
        Try
            oClientes.clienteToolStrip.Visible = True
            ManageLoan.LoansToolStrip.Visible = True
            ManageLoan.PrestamoToolStrip.Visible = True
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a point 30 pixels right of and below the mouse, converted to this form's client
    ''' coordinates. For example, with the mouse at screen point (500,300), (530,330) is converted.
    ''' On error the raw screen position is returned, without conversion and without the offset.
    ''' </summary>
    Public Function getcurPoint() As Point
        Try
            Dim Pt As Point = New Point
            Pt.X = MousePosition.X + 30
            Pt.Y = MousePosition.Y + 30
            Return PointToClient(Pt)
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
            Return MousePosition
        End Try
    End Function
    ''' <summary>
    ''' Raised by the confirmation dialog when its "always confirm" box changes, and stores the new
    ''' flag in the confirmPLoan parameter. Any error is ignored.
    ''' </summary>
    Private Sub resetConfirmation(cambio As Boolean) Handles confirmGData.resetConfirmacion
        Try
            oLoans.spParametrosTA.spActualizarParametro(cambio, Parametros.confirmPLoan)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Declared WithEvents so the resetConfirmacion event of the dialog built in confirmPdata
    ''' reaches resetConfirmation.
    ''' </summary>
    Private WithEvents confirmGData As frmConfirmDatos
    ''' <summary>
    ''' Fills the dialog's list with one row per loan field and shows it modally. It returns
    ''' infoConfirmada.isConfirmed, which the dialog sets through the object passed to its
    ''' constructor. Any exception, including the missing-loan check, is logged and replaced by one
    ''' generic exception, so callers cannot tell the causes apart.
    ''' </summary>
    Public Function confirmPdata(isRegularLoan As Boolean) As Boolean
        Dim infoConfirmada As New confirmation
        Dim countRows As Integer = 0
        ' Starts at 250 and is overwritten near the end, before the related-loan check reads it.
        Dim modoDePrest As modoDePrestamo = 250
        Dim cData As Boolean = False
        Try

            confirmGData = New frmConfirmDatos(infoConfirmada)
            confirmGData.chkConfirmarSiempre.Text += "préstamos"

            ' Employees who lack the confirmarPrestamo permission cannot change the always-confirm
            ' box. Otherwise the box shows the stored flag, and a value that does not parse as
            ' Boolean leaves it unchecked.
            If Not oLoans.estaAutorizado(Funciones.confirmarPrestamo, oConfig.curEmpleadoCargo) Then
                confirmGData.chkConfirmarSiempre.Enabled = False
            Else
                Boolean.TryParse(oLoans.spParametrosTA.spParametroID(Parametros.confirmPLoan), cData)
                confirmGData.chkConfirmarSiempre.Checked = cData
            End If

            With confirmGData.itemListView
                If aContract.PrestamoRow Is Nothing Then Throw New Exception("Debe darle a Nuevo préstamo antes de proseguir.")
                ' Items.Add appends, so countRows must always equal the index of the row just
                ' added. Each block adds one row and then increments countRows, and inserting or
                ' removing a row without matching that would set subitems on the wrong row.
                .Items.Add("préstamo")
                .Items.Item(countRows).SubItems.Add(aContract.PrestamoRow.PrestamoID)
                .Items.Item(countRows).Checked = False
            End With
            confirmGData.Text = "Confirmar Información de préstamo."
            countRows = countRows + 1
            With confirmGData.itemListView
                .Items.Add("Modo De préstamo")
                If isRegularLoan Then
                    ' Gets the name by passing the combo's SelectedIndex as the enum value, so the
                    ' combo's item order must match the modoDePrestamo values.
                    .Items.Item(countRows).SubItems.Add([Enum].GetName(GetType(modoDePrestamo), ManageLoan.cbxModoDePrestamo.SelectedIndex))
                Else
                    .Items.Item(countRows).SubItems.Add("Crédtio Aprobado")
                End If
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1

            With confirmGData.itemListView
                .Items.Add("Tipo de préstamo")
                ' For loans that are not regular, this row, Encargado and Monto Emitido get a
                ' label but no value column.
                If isRegularLoan Then
                    Dim cbxText As String = Nothing
                    cbxText = ManageLoan.cbxTipoDePrestamo.SelectedItem.ToString
                    .Items.Item(countRows).SubItems.Add(cbxText)
                End If
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1
            With confirmGData.itemListView
                .Items.Add("Tipo de Acuerdo")
                .Items.Item(countRows).SubItems.Add(curConf.toPhrase([Enum].GetName(GetType(Incurrimiento), aContract.PrestamoRow.Incurrimiento)))
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1
            With confirmGData.itemListView
                .Items.Add("Fecha")
                .Items.Item(countRows).SubItems.Add(aContract.PrestamoRow.Fecha.ToLongDateString)
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1
            With confirmGData.itemListView
                .Items.Add("Cliente")
                .Items.Item(countRows).SubItems.Add(aContract.ClienteRow.Nombres & " " & aContract.ClienteRow.Apellidos)
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1

            With confirmGData.itemListView
                .Items.Add("Encargado")
                If isRegularLoan Then
                    .Items.Item(countRows).SubItems.Add(aContract.empleadoRepRow.Nombres & " " & aContract.empleadoRepRow.Apellidos)
                End If
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1

            With confirmGData.itemListView
                .Items.Add("Monto Emitido")
                debugg.handleMessage(aContract.PrestamoRow.MontoAprobado)
                If isRegularLoan Then
                    .Items.Item(countRows).SubItems.Add(FormatCurrency(aContract.PrestamoRow.MontoAprobado, oConfig.decimalPlaces))
                End If
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1
            With confirmGData.itemListView
                .Items.Add("Término")
                .Items.Item(countRows).SubItems.Add(aContract.PrestamoRow.Termino & " Meses")
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1
            With confirmGData.itemListView
                .Items.Add("Tasa")
                .Items.Item(countRows).SubItems.Add(aContract.PrestamoRow.Interes & " %")
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1
            'Moneda
            With confirmGData.itemListView
                .Items.Add("Moneda")
                ' FormatCurrency(0, 0) with its zeros removed leaves only the current culture's
                ' currency symbol. For example, "$0" becomes "$", which is appended after the
                ' currency code.
                .Items.Item(countRows).SubItems.Add(curConf.getMonedaFromCultureInfo(aContract.PrestamoRow.Moneda, 2) & "-" & FormatCurrency(0, 0).Replace("0", ""))
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1
            With confirmGData.itemListView
                .Items.Add("Acuerdo de Pagos")
                .Items.Item(countRows).SubItems.Add([Enum].GetName(GetType(FrecuenciaDePagos), aContract.PrestamoRow.FrecuenciaDePagos))
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1
            With confirmGData.itemListView
                .Items.Add("Cuotas")
                ' CantidadDeCuotas is converted with CInt, which rounds a fractional value to an
                ' integer before display.
                .Items.Item(countRows).SubItems.Add(CInt(aContract.PrestamoRow.CantidadDeCuotas) & " cuotas")
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1

            With confirmGData.itemListView
                .Items.Add("Pagos")
                .Items.Item(countRows).SubItems.Add(FormatCurrency(aContract.PrestamoRow.MontoPorPagos, oConfig.decimalPlaces))
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1
            With confirmGData.itemListView
                .Items.Add("Principal Aprobado")
                .Items.Item(countRows).SubItems.Add(FormatCurrency(aContract.PrestamoRow.MontoPrestamo, oConfig.decimalPlaces))
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1
            With confirmGData.itemListView
                .Items.Add("Monto Total")
                .Items.Item(countRows).SubItems.Add(FormatCurrency(aContract.PrestamoRow.MontoEstimadoAlTermino, oConfig.decimalPlaces))
                .Items.Item(countRows).Checked = False
            End With
            countRows = countRows + 1
            With confirmGData.itemListView
                .Items.Add("Término de gracia Moratoria")
                .Items.Item(countRows).SubItems.Add(aContract.PrestamoRow.perdonMoratorioTermino & " meses")
                .Items.Item(countRows).Checked = False
            End With
            If isRegularLoan Then
                ' SelectedIndex becomes the mode directly, in the same way the mode row above gets
                ' its name.
                modoDePrest = CByte(ManageLoan.cbxModoDePrestamo.SelectedIndex)
            Else
                ' Loans that are not regular are always group loans (Integración), so the related-loan
                ' row below only appears for regular loans.
                modoDePrest = modoDePrestamo.Integración
            End If
            ' The related-loan row is added only when the loan is a refinancing, renegotiation or
            ' change and has a related loan set. countRows is incremented before the add here
            ' because the last regular block did not increment it.
            If (modoDePrest = modoDePrestamo.Refinanciamiento Or modoDePrest = modoDePrestamo.Renegociación Or modoDePrest = modoDePrestamo.Cambio) Then
                If Not aContract.PrestamoRow.IsPrestamoRelacionadoNull Then
                    countRows = countRows + 1
                    With confirmGData.itemListView
                        .Items.Add("Préstamo Relacionado")
                        .Items.Item(countRows).SubItems.Add(aContract.PrestamoRow.PrestamoRelacionado)
                        .Items.Item(countRows).Checked = False
                    End With
                End If

            End If
            confirmGData.Owner = Me
            ' Blocks until the dialog closes, so the return value reflects the user's choice.
            confirmGData.ShowDialog()
            Return infoConfirmada.isConfirmed
        Catch ex As Exception
            debugg.debugLog(ex, curConf.developingMachine)
            Throw New Exception("Los datos no se pudieron confirmar.  Revise las casillas o comienze el préstmao de nuevo.", Nothing)
        End Try
    End Function
    ''' <summary>
    ''' Keeps an item of width objectLength inside the form. If it would run past the right edge, it
    ''' is placed to the left of the anchor instead. For example, with anchor 700, length 200 and
    ''' width 800, 900 &gt; 800, so 500 is returned.
    ''' </summary>
    Public Function estimateX(ControlMPX As Integer, objectLength As Integer) As Integer
        Try
            If ControlMPX + objectLength > Me.Width Then
                Return ControlMPX - objectLength
            End If
            Return ControlMPX
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Parses a dd/mm/yyyy string typed by the user. Bad input returns 01/01/1950 and writes a hint
    ''' with today's date to the status bar. The day and month of that date are equal, so it parses
    ''' the same in any culture.
    ''' </summary>
    Public Function readDate(inDate As String) As Date
        Dim oDate As Date = Nothing
        Try
            ' Only length is checked first, so every well-formed input has two-digit day and month
            ' parts, as in "05/03/2024".
            If inDate.Length <> 10 Then
                statusText.Text = "Favor de entrar la fecha en este formato: dd/mm/aaaa por ejemplo ==>" & Strings.Format(oLoans.currentDate, "dd/MM/yyyy") & " para la fecha de hoy."
                If curConf.developingMachine Then debugg.handleMessage(inDate & " 10", "readDate", curConf.developingMachine, curConf.developingMachine)
                Return Date.Parse("01/01/1950")
            End If
            ' The typed text must be exactly dd/mm/yyyy. Day and month are swapped into
            ' month/day/year before parsing, so "25/12/2024" is parsed as "12/25/2024" in the fixed
            ' MM/dd/yyyy pattern. The characters at positions 2 and 5 are not checked.
            If Date.TryParseExact(inDate.Substring(3, 2) & "/" & inDate.Substring(0, 2) & "/" & inDate.Substring(6, 4), "MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, oDate) Then
                Return oDate
            Else
                statusText.Text = "Favor de entrar la fecha en este formato: dd/mm/aaaa por ejemplo ==>" & Strings.Format(oLoans.currentDate, "dd/MM/yyyy") & " para la fecha de hoy."
                If curConf.developingMachine Then debugg.handleMessage(inDate & " Didn't parse.", "readDate", curConf.developingMachine, curConf.developingMachine)
                Return Date.Parse("01/01/1950")
            End If
        Catch ex As Exception
            ' A null inDate fails at .Length and ends up here, and the exception is logged with
            ' the input and rethrown.
            debugg.debugLog(ex, curConf.displayMessages, inDate)
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Sums what is left to collect on current loans visible to the current employee in the current
    ''' currency. It shows the count and total in the status bar. The per-role query and numeric
    ''' arguments are passed exactly as shown, and roles not listed use the per-employee query.
    ''' </summary>
    Public Sub calcularPorCobrar()
        Dim porCobrar As Decimal = 0
        Dim counter As Integer = 0
        Try
            If oConfig.curEmpleadoCargo = RecursoRol.Gerente Then
                oLoans.spPrestamosTable = oLoans.spPrestamosTA.spPrestamosEtapasDirectorIDMoneda(oConfig.curEmpleadoID, 1, 4, 5, 250, 250, 250, oConfig.curMoneda)
            ElseIf oConfig.curEmpleadoCargo = RecursoRol.JefeOperaciones Then
                oLoans.spPrestamosTable = oLoans.spPrestamosTA.spPrestamosEtapasEjecutivoIDMoneda(oConfig.curEmpleadoID, 1, 4, 5, 9, 250, 250, 250, 250, oConfig.curMoneda)
            ElseIf oConfig.curEmpleadoCargo = RecursoRol.Ejecutivo Then
                oLoans.spPrestamosTable = oLoans.spPrestamosTA.spPrestamosEtapasMoneda(1, 4, 5, 9, 250, 250, 250, 250, oConfig.curMoneda)
            ElseIf oConfig.curEmpleadoCargo = RecursoRol.Administrador Then
                oLoans.spPrestamosTable = oLoans.spPrestamosTA.spPrestamosEtapasMoneda(1, 4, 5, 9, 250, 250, 250, 250, oConfig.curMoneda)
            Else
                oLoans.spPrestamosTable = oLoans.spPrestamosTA.spPrestamosEtapasEmpleadoIDMoneda(oConfig.curEmpleadoID, 1, 4, 5, 250, 9, 250, 250, 250, oConfig.curMoneda)
            End If
            ' Each row is also assigned to oLoans.spPrestamosRow, so after the loop that shared
            ' field holds the last loan, and oLoans.spPrestamosTable holds this query's result.
            ' For example, loans of 1000 with 400 collected and 500 with 500 collected give a
            ' total of 600 from 2 loans.
            For Each oRow As spPrestamosRow In oLoans.spPrestamosTable
                oLoans.spPrestamosRow = oRow
                counter = counter + 1
                porCobrar = porCobrar + (oLoans.spPrestamosRow.MontoEstimadoAlTermino - oLoans.spPrestamosRow.MontoCobrado)
            Next
            statusText.Text = "Total por cobrar de " & counter & " préstamos corriente es igual a " & FormatCurrency(porCobrar, oConfig.decimalPlaces)
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Counts the loans with at least one overdue installment and sums the amounts of those
    ''' installments. Unlike calcularPorCobrar, it uses a local table. Roles other than the four
    ''' listed run no query, so the status bar reports 0 loans and a zero total.
    ''' </summary>
    Public Sub montoTotalAtrasado()
        Dim montoAtrasado As Decimal = 0
        Dim prestamosAtrasados As Integer = 0
        Dim rowIsAdded As Boolean = False
        Dim oLoansTable As New spPrestamosDataTable
        Try
            If oConfig.curEmpleadoCargo = RecursoRol.Abogado Then
                oLoansTable = oLoans.spPrestamosTA.spPrestamosEtapasDirectorIDMoneda(oConfig.curEmpleadoID, 1, 4, 5, 250, 250, 250, oConfig.curMoneda)
            ElseIf oConfig.curEmpleadoCargo = RecursoRol.Gerente Then
                oLoansTable = oLoans.spPrestamosTA.spPrestamosEtapasEjecutivoIDMoneda(CInt(oConfig.curEmpleadoID), 1, 4, 5, 9, 250, 250, 250, 250, oConfig.curMoneda)
            ElseIf oConfig.curEmpleadoCargo = RecursoRol.JefeOperaciones Then
                oLoansTable = oLoans.spPrestamosTA.spPrestamosEtapasMoneda(1, 4, 5, 250, 9, 250, 250, 250, oConfig.curMoneda)
            ElseIf oConfig.curEmpleadoCargo = RecursoRol.Legal Then
                oLoansTable = oLoans.spPrestamosTA.spPrestamosEnLegalAbogadoIDMoneda(oConfig.curEmpleadoOficinaID, 0, 5, oConfig.curMoneda)
            End If
            For Each oRow As spPrestamosRow In oLoansTable
                oLoans.spPrestamosRow = oRow
                ' Only loans in stages 1, 4, 5 or 250 are examined, whatever the query returned.
                If oLoans.spPrestamosRow.Etapa = 1 Or
                        oLoans.spPrestamosRow.Etapa = 4 Or oLoans.spPrestamosRow.Etapa = 250 Or
                        oLoans.spPrestamosRow.Etapa = 5 Then
                    ' Set once per loan and cleared at its first overdue installment, so a loan
                    ' adds to prestamosAtrasados only once, however many installments are late.
                    rowIsAdded = True
                    ' Replaces the shared oLoans.spCuotasTable for each loan, and it holds the
                    ' last loan's installments once the loop ends.
                    oLoans.spCuotasTable = oLoans.spCuotasTA.spCuotasPrestamoID(oLoans.spPrestamosRow.PrestamoID)
                    For Each oCuotas As spCuotasRow In oLoans.spCuotasTable
                        oLoans.spCuotasRow = oCuotas
                        If oLoans.spCuotasRow.Estado <> 4 Then
                            ' An installment counts as overdue only when it is not in state 4 and
                            ' its date plus one month is before oLoans.currentDate. For example, a
                            ' loan with late installments of 100 and 150 adds 250 to the total and
                            ' 1 to the count.
                            If oLoans.spCuotasRow.Fecha.AddMonths(1) < oLoans.currentDate Then
                                montoAtrasado = montoAtrasado + oLoans.spCuotasRow.Monto
                                If rowIsAdded Then
                                    prestamosAtrasados = prestamosAtrasados + 1
                                    rowIsAdded = False
                                End If
                            End If
                        End If
                    Next
                End If
            Next
            statusText.Text = prestamosAtrasados & " préstamos con pagos atrasados para un total por cobrar de " & FormatCurrency(montoAtrasado, oConfig.decimalPlaces)
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
            Throw ex
        End Try
    End Sub
End Class
