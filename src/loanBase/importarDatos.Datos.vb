Imports CoreDB

Namespace Global.loanBase
    Partial Public Class importarDatos
#Region "People and guarantees"
        ''' <summary>
        ''' Each row becomes one employee; Cargo falls back to RecursoRol.Empleado, and OficinaID
        ''' stays null when the row gives no Sucursal.
        ''' </summary>
        Public Sub ImportarEmpleados()
            importar("Empleados", Function(filas)
                                      Dim f As fila = filas(0)
                                      Dim oficina As Object = Nothing
                                      Dim sucursal As String = f.texto("Sucursal")
                                      If sucursal IsNot Nothing Then
                                          ' Sucursal may be the office's name, matched without
                                          ' regard to case, or its numeric id written as text, so
                                          ' "3" finds office 3.
                                          oficina = accesoDatos.escalar("SELECT OficinaID FROM oficinas WHERE lower(Nombre) = lower(@p0) OR OficinaID::text = @p0", sucursal)
                                          ' A Sucursal that matches no office throws instead of
                                          ' storing the employee with a null office.
                                          If oficina Is Nothing Then Throw New Exception("no hay una sucursal """ & sucursal & """.")
                                      End If
                                      accesoDatos.ejecutar("INSERT INTO empleados (Nombres, Apellidos, Cargo, OficinaID, Email, Telefono, Celular, TipoDeIdentificacion, Identificacion) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                                                           f.texto("Nombres", True), f.texto("Apellidos"), f.enumerado("Cargo", RecursoRol.Empleado), oficina, f.texto("Email"),
                                                           f.texto("Teléfono"), f.texto("Celular"), f.texto("Tipo de Identificación"), f.texto("Identificación"))
                                      Return Nothing
                                  End Function)
        End Sub

        Public Sub ImportarDeudores()
            ' The sheet's name is the configured name for clients
            ' (Config.curConf.curConsumidores), not a fixed one.
            importar(Config.curConf.curConsumidores, Function(filas)
                                                          Dim f As fila = filas(0)
                                                          Dim identificacion As String = f.texto("Identificación")
                                                          ' Duplicates are refused only when an identification
                                                          ' is given; rows without one never conflict with
                                                          ' each other or with existing clients.
                                                          If identificacion IsNot Nothing AndAlso accesoDatos.escalar("SELECT ClienteID FROM clientes WHERE Identificacion = @p0", identificacion) IsNot Nothing Then
                                                              Throw New Exception("ya existe un cliente con la identificación " & identificacion & ".")
                                                          End If
                                                          ' Apellidos is stored as an empty string when
                                                          ' absent, so the column is never null; the birth
                                                          ' date is optional and may stay null.
                                                          accesoDatos.ejecutar("INSERT INTO clientes (Nombres, Apellidos, Identificacion, FechaDeNacimiento, Telefono, Direccion) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                                                               f.texto("Nombres", True), If(f.texto("Apellidos"), ""), identificacion, f.fecha("Fecha de Nacimiento", False),
                                                                               f.texto("Teléfono"), f.texto("Dirección"))
                                                          Return Nothing
                                                      End Function)
        End Sub

        Public Sub ImportarGarantias()
            importar("Garantías", Function(filas)
                                      Dim f As fila = filas(0)
                                      ' The client is resolved through clienteID. Tipo, Valor
                                      ' Unidad and Condición default to 0 and Cantidad to 1; CInt
                                      ' rounds halves to even, so a Cantidad of 2.5 is stored as
                                      ' 2.
                                      accesoDatos.ejecutar("INSERT INTO garantias (ClienteID, Articulo, Descripcion, Marca, Modelo, Serie, Tipo, Cantidad, ValorUnidad, Condicion) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)",
                                                           clienteID(f, "Cliente"), f.texto("Artículo", True), f.texto("Descripción"), f.texto("Marca"), f.texto("Modelo"), f.texto("Serie"),
                                                           CInt(f.numero("Tipo", 0)), CInt(f.numero("Cantidad", 1)), f.numero("Valor Unidad", 0), CInt(f.numero("Condición", 0)))
                                      Return Nothing
                                  End Function)
        End Sub

        ''' <summary>Contribution accounts of clients.</summary>
        Public Sub ImportarCuentasAportes()
            importar("Cuentas de aportes", Function(filas)
                                               Dim f As fila = filas(0)
                                               Dim cuenta As String = f.texto("Cuenta", True)
                                               ' Account numbers must be new; a second row with the
                                               ' same Cuenta throws.
                                               If accesoDatos.escalar("SELECT 1 FROM cuentas_aportes WHERE Cuenta = @p0", cuenta) IsNot Nothing Then Throw New Exception("la cuenta " & cuenta & " ya existe.")
                                               ' A missing Fecha makes the opening date today.
                                               accesoDatos.ejecutar("INSERT INTO cuentas_aportes (Cuenta, ClienteID, Fecha) VALUES (@p0, @p1, @p2)", cuenta, clienteID(f, "Cliente"), If(f.fecha("Fecha", False), Date.Today))
                                               Return Nothing
                                           End Function)
        End Sub

        ''' <summary>Contributions to (or, negative, withdrawals from) contribution accounts.</summary>
        Public Sub ImportarTransaccionesAportes()
            importar("Transacciones de aportes", Function(filas)
                                                     Dim f As fila = filas(0)
                                                     Dim cuenta As String = f.texto("Cuenta", True)
                                                     ' The account must already exist, so the accounts
                                                     ' sheet is imported before its transactions.
                                                     If accesoDatos.escalar("SELECT 1 FROM cuentas_aportes WHERE Cuenta = @p0", cuenta) Is Nothing Then Throw New Exception("no hay una cuenta de aportes " & cuenta & ".")
                                                     ' Fecha is required (.Value throws on a missing
                                                     ' date); Monto keeps its sign and Recibo may be
                                                     ' null.
                                                     accesoDatos.ejecutar("INSERT INTO transacciones_aportes (Cuenta, Fecha, Monto, Recibo) VALUES (@p0, @p1, @p2, @p3)", cuenta, f.fecha("Fecha").Value, f.numero("Monto"), f.texto("Recibo"))
                                                     Return Nothing
                                                 End Function)
        End Sub

        ''' <summary>The client a row names by identification, or by client number.</summary>
        Private Shared Function clienteID(ByVal f As fila, ByVal columna As String) As Integer
            ' Accepts either the client's identification or its ClienteID written as text.
            Dim valor As String = f.texto(columna, True)
            ' When both match different clients, the ORDER BY puts the identification match first:
            ' a value "12" goes to the client identified as "12", not to ClienteID 12.
            Dim id As Object = accesoDatos.escalar("SELECT ClienteID FROM clientes WHERE Identificacion = @p0 OR ClienteID::text = @p0 ORDER BY Identificacion = @p0 DESC LIMIT 1", valor)
            If id Is Nothing Then Throw New Exception("no hay un cliente con la identificación """ & valor & """.")
            Return CInt(id)
        End Function
#End Region

#Region "Loans"
        Private Class cuotaImportada
            ''' <summary>
            ''' One installment to be stored; saldada Nothing means still pending, otherwise it is
            ''' stored as paid on that date with recibo.
            ''' </summary>
            Public numero As Integer, inicio As Date, vence As Date, monto As Decimal, principal As Decimal, saldada As Date?, recibo As String
        End Class

        ''' <summary>Loans given by their terms; the installments are worked out evenly (flat interest per installment).</summary>
        Public Sub importarPrestamos()
            ' Worked example: Monto 1000, Cuotas 3, Interés 2 gives capital 333.33 on the first
            ' two and 333.34 on the last, each plus 20 of interest, so installments of 353.33,
            ' 353.33 and 353.34.
            importar("Préstamos", Function(filas)
                                      Dim f As fila = filas(0)
                                      Dim fecha As Date = f.fecha("Fecha").Value
                                      Dim monto As Decimal = f.numero("Monto")
                                      Dim cantidad As Integer = CInt(f.numero("Cuotas"))
                                      ' Guards the division by cantidad below and rejects loans of
                                      ' no amount.
                                      If cantidad < 1 OrElse monto <= 0 Then Throw New Exception("el monto y las cuotas deben ser mayores que cero.")
                                      Dim frecuencia As FrecuenciaDePagos = f.enumerado("Frecuencia", FrecuenciaDePagos.Mensual)
                                      Dim interes As Decimal = f.numero("Interés", 0)
                                      ' Math.Round rounds halves to even; the remainder of the
                                      ' rounding lands on the last installment.
                                      Dim capital As Decimal = Math.Round(monto / cantidad, 2)
                                      Dim cuotas As New List(Of cuotaImportada)
                                      For numero As Integer = 1 To cantidad
                                          ' The last principal is the amount minus the others, so
                                          ' the principals always add up to the loan amount
                                          ' exactly.
                                          Dim principal As Decimal = If(numero = cantidad, monto - capital * (cantidad - 1), capital)
                                          ' Interest is a percentage of the whole loan amount on
                                          ' every installment, not of the balance; each
                                          ' installment starts at the previous due date, the first
                                          ' at the loan date (zero periods).
                                          cuotas.Add(New cuotaImportada With {.numero = numero, .inicio = vencimiento(fecha, frecuencia, numero - 1), .vence = vencimiento(fecha, frecuencia, numero),
                                                                              .principal = principal, .monto = principal + Math.Round(monto * interes / 100, 2)})
                                      Next
                                      ' The loan id column is given with True and the client is
                                      ' resolved by identification or number.
                                      guardarPrestamo(f.texto("Préstamo", True), clienteID(f, "Cliente"), fecha, monto, interes, frecuencia, cuotas)
                                      Return Nothing
                                  End Function)
        End Sub

        ''' <summary>Complete loans: one row per installment, the loan's terms on its first row.</summary>
        Public Sub procesarPrestamo()
            ' Unlike the other importers, every row in filas is read, one per installment, with a
            ' key function giving the loan id the rows belong to.
            importar("Préstamos", Function(filas)
                                      Dim f As fila = filas(0)
                                      ' The loan's terms (Fecha, Monto, Interés, Frecuencia) come
                                      ' from filas(0), the first row as handed over, not from the
                                      ' first after sorting.
                                      Dim fecha As Date = f.fecha("Fecha").Value
                                      Dim cuotas As New List(Of cuotaImportada)
                                      ' Rows are sorted by Número, a missing number counting as 0,
                                      ' so the start dates chain in installment order.
                                      For Each c As fila In filas.OrderBy(Function(x) x.numero("Número", 0))
                                          Dim monto As Decimal = c.numero("Cuota")
                                          ' Each installment starts at the previous one's due
                                          ' date, the first at the loan date; Capital defaults to
                                          ' the whole installment, and a Fecha Saldada marks it
                                          ' paid.
                                          cuotas.Add(New cuotaImportada With {.numero = CInt(c.numero("Número")), .inicio = If(cuotas.Count = 0, fecha, cuotas.Last.vence), .vence = c.fecha("Vencimiento").Value,
                                                                              .monto = monto, .principal = c.numero("Capital", monto), .saldada = c.fecha("Fecha Saldada", False), .recibo = c.texto("Recibo")})
                                      Next
                                      ' Amount and interest are taken as given; installments are
                                      ' not recomputed from them.
                                      guardarPrestamo(f.texto("Préstamo", True), clienteID(f, "Cliente"), fecha, f.numero("Monto"), f.numero("Interés", 0),
                                                      f.enumerado("Frecuencia", FrecuenciaDePagos.Mensual), cuotas)
                                      Return Nothing
                                  End Function, Function(f) f.texto("Préstamo"))
        End Sub

        ''' <summary>The due date of the installment that many periods after the loan's date.</summary>
        Private Shared Function vencimiento(ByVal fecha As Date, ByVal frecuencia As FrecuenciaDePagos, ByVal periodos As Integer) As Date
            ' Each due date is computed from the loan date, not from the previous due date:
            ' monthly from Jan 31 gives Feb 28 (or 29) and then Mar 31, since AddMonths clamps to
            ' the month's last day.
            Select Case frecuencia
                Case FrecuenciaDePagos.Anual : Return fecha.AddYears(periodos)
                Case FrecuenciaDePagos.Semestrales : Return fecha.AddMonths(6 * periodos)
                Case FrecuenciaDePagos.Trimestrales : Return fecha.AddMonths(3 * periodos)
                Case FrecuenciaDePagos.Bimensual : Return fecha.AddMonths(2 * periodos)
                Case FrecuenciaDePagos.Mensual, FrecuenciaDePagos.Mensualidades : Return fecha.AddMonths(periodos)
                ' Fortnightly means 15 days, not half months: Jan 31 plus two periods is Mar 2 in
                ' a non-leap year.
                Case FrecuenciaDePagos.Quincenal, FrecuenciaDePagos.Quincenas : Return fecha.AddDays(15 * periodos)
                Case FrecuenciaDePagos.Catorcenal : Return fecha.AddDays(14 * periodos)
                Case FrecuenciaDePagos.Decenal : Return fecha.AddDays(10 * periodos)
                Case FrecuenciaDePagos.semanal, FrecuenciaDePagos.Semanalmente : Return fecha.AddDays(7 * periodos)
                Case FrecuenciaDePagos.CadaDosDias, FrecuenciaDePagos.Interdiario : Return fecha.AddDays(2 * periodos)
                ' Any other frequency counts one day per period.
                Case Else : Return fecha.AddDays(periodos)
            End Select
        End Function

        ''' <summary>Stores an active loan of the signed-in employee (and their office) with its installments.</summary>
        Private Sub guardarPrestamo(ByVal prestamoID As String, ByVal cliente As Integer, ByVal fecha As Date, ByVal monto As Decimal, ByVal interes As Decimal,
                                    ByVal frecuencia As FrecuenciaDePagos, ByVal cuotas As List(Of cuotaImportada))
            ' An existing loan id throws before anything is written.
            If accesoDatos.escalar("SELECT 1 FROM prestamos WHERE PrestamoID = @p0", prestamoID) IsNot Nothing Then Throw New Exception("el préstamo " & prestamoID & " ya existe.")
            ' The loan belongs to the signed-in employee, and its office is that employee's
            ' OficinaID, read in the INSERT's subquery (null when the employee has none).
            Dim empleado As Integer = owner.oConfig.curEmpleadoID
            ' MontoPrestamo and MontoAprobado both take the amount; FechaTermino is the latest due
            ' date and MontoPorPagos the first installment's amount, so cuotas must not be empty.
            accesoDatos.ejecutar("INSERT INTO prestamos (PrestamoID, ClienteID, EmpleadoID, OficinaID, Etapa, Estado, Fecha, FechaTermino, MontoPrestamo, MontoAprobado, CantidadDeCuotas, " &
                                 "FrecuenciaDePagos, MontoPorPagos, Interes, Incurrimiento) VALUES (@p0, @p1, @p2, (SELECT OficinaID FROM empleados WHERE EmpleadoID = @p2), @p3, @p4, @p5, @p6, @p7, @p7, @p8, @p9, @p10, @p11, 0)",
                                 prestamoID, cliente, empleado, etapaDePrestamo.Activo, estadoDePrestamo.Cumpliendo, fecha, cuotas.Max(Function(c) c.vence), monto, cuotas.Count,
                                 frecuencia, cuotas(0).monto, interes)
            For Each c As cuotaImportada In cuotas
                ' A paid installment gets Estado Cancelado and a pending one Adelantada, the
                ' states Cobros.pendientes reads: it leaves Cancelado charges out and applies
                ' payments to the rest.
                accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, FechaInicio, Fecha, FechaSaldada, Monto, Principal, Estado, Recibo) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                                     prestamoID, c.numero, c.inicio, c.vence, c.saldada, c.monto, c.principal, If(c.saldada.HasValue, estados.Cancelado, estados.Adelantada), c.recibo)
            Next
            ' Runs once after all installments are stored, so the balances see the whole schedule.
            refrescar(prestamoID)
        End Sub

        ''' <summary>The loan a row names; it must exist.</summary>
        Private Shared Function prestamoDe(ByVal f As fila) As String
            ' The loan id is read with True; the check below throws when no such loan exists, so
            ' loans are imported before their charges.
            Dim id As String = f.texto("Préstamo", True)
            If accesoDatos.escalar("SELECT 1 FROM prestamos WHERE PrestamoID = @p0", id) Is Nothing Then Throw New Exception("no hay un préstamo " & id & ".")
            Return id
        End Function

        ''' <summary>Brings the loan's balances up to date after its charges changed.</summary>
        Private Sub refrescar(ByVal prestamoID As String)
            ' The balances are worked out as of oLoans.currentDate, not the dates in the imported
            ' rows.
            owner.oLoans.actualizarCuota(owner.oLoans.retrievePrestamoRow(prestamoID), owner.oLoans.currentDate)
        End Sub
#End Region

#Region "Charges of loans"
        Public Sub ImportarCuotas()
            ' Each row adds one installment to an existing loan; an installment number already on
            ' the loan throws.
            importar("Cuotas", Function(filas)
                                   Dim f As fila = filas(0)
                                   Dim prestamoID As String = prestamoDe(f)
                                   Dim numero As Integer = CInt(f.numero("Número"))
                                   If accesoDatos.escalar("SELECT 1 FROM cuotas WHERE PrestamoID = @p0 AND Numero = @p1", prestamoID, numero) IsNot Nothing Then
                                       Throw New Exception("la cuota " & numero & " del préstamo " & prestamoID & " ya existe.")
                                   End If
                                   Dim monto As Decimal = f.numero("Cuota")
                                   Dim saldada As Date? = f.fecha("Fecha Saldada", False)
                                   ' FechaInicio is the latest due date among lower-numbered
                                   ' installments: importing number 3 after 1 and 2, due Jan 10
                                   ' and Feb 10, starts it on Feb 10; the first installment gets a
                                   ' null start.
                                   accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, FechaInicio, Fecha, FechaSaldada, Monto, Principal, Estado, Recibo) VALUES " &
                                                        "(@p0, @p1, (SELECT max(Fecha) FROM cuotas WHERE PrestamoID = @p0 AND Numero < @p1), @p2, @p3, @p4, @p5, @p6, @p7)",
                                                        prestamoID, numero, f.fecha("Vencimiento").Value, saldada, monto, f.numero("Capital", monto),
                                                        If(saldada.HasValue, estados.Cancelado, estados.Adelantada), f.texto("Recibo"))
                                   ' The installment count is recounted from the table after each
                                   ' insert, so rows may come in any order.
                                   accesoDatos.ejecutar("UPDATE prestamos SET CantidadDeCuotas = (SELECT count(*) FROM cuotas WHERE PrestamoID = @p0) WHERE PrestamoID = @p0", prestamoID)
                                   refrescar(prestamoID)
                                   Return Nothing
                               End Function)
        End Sub

        Public Sub ImportarMoras()
            ' Each late fee is tied to an installment of the loan by its number; that installment
            ' must exist, so installments are imported before late fees.
            importar("Moras", Function(filas)
                                  Dim f As fila = filas(0)
                                  Dim prestamoID As String = prestamoDe(f)
                                  Dim numero As Integer = CInt(f.numero("Cuota"))
                                  Dim cuota As Object = accesoDatos.escalar("SELECT CuotaID FROM cuotas WHERE PrestamoID = @p0 AND Numero = @p1", prestamoID, numero)
                                  If cuota Is Nothing Then Throw New Exception("el préstamo " & prestamoID & " no tiene la cuota " & numero & ".")
                                  accesoDatos.ejecutar("INSERT INTO moras (PrestamoID, CuotaID, Numero, Fecha, Monto) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                                       prestamoID, cuota, numero, f.fecha("Fecha").Value, f.numero("Monto"))
                                  Return Nothing
                              End Function)
        End Sub

        Public Sub ImportarCostos()
            importar("Costos", Function(filas)
                                   Dim f As fila = filas(0)
                                   Dim tipo As String = f.texto("Tipo de Costo")
                                   ' Número defaults to 0. CObj makes the If return Object so a
                                   ' missing Tipo de Costo is stored as null; without it the If
                                   ' would be typed Integer and Nothing would become 0.
                                   accesoDatos.ejecutar("INSERT INTO costos_legales (PrestamoID, Numero, TipoDeCosto, Fecha, Costo) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                                        prestamoDe(f), CInt(f.numero("Número", 0)), If(tipo Is Nothing, Nothing, CObj(CInt(f.numero("Tipo de Costo")))), f.fecha("Fecha").Value, f.numero("Costo"))
                                   Return Nothing
                               End Function)
        End Sub

        Public Sub ImportarSeguros()
            importar("Seguros", Function(filas)
                                    Dim f As fila = filas(0)
                                    ' Número has no default here, unlike costs.
                                    accesoDatos.ejecutar("INSERT INTO seguros_pagos (PrestamoID, Numero, Fecha, Monto) VALUES (@p0, @p1, @p2, @p3)",
                                                         prestamoDe(f), CInt(f.numero("Número")), f.fecha("Fecha").Value, f.numero("Monto"))
                                    Return Nothing
                                End Function)
        End Sub
#End Region

#Region "Payments"
        ''' <summary>Payments of loans (external payrolls): each pays the loan's pending charges, oldest first.</summary>
        Public Sub ImportarPagos()
            ' Each row pays the loan's pending charges in the order pendientes gives; a row
            ' without Recibo gets a new receipt number in pagar.
            importar("Pagos", Function(filas)
                                  Dim f As fila = filas(0)
                                  Return pagar({prestamoDe(f)}, f.numero("Monto"), f.fecha("Fecha").Value, f.texto("Recibo"), Nothing, 0)
                              End Function)
        End Sub

        ''' <summary>A payroll by identification: each amount pays the client's active loans' pending charges on laFechaDelCobro.</summary>
        Public Sub ImportarNominaResumida()
            importar("Nómina", Function(filas)
                                   Dim f As fila = filas(0)
                                   ' Every active loan of the client, oldest first, so an amount
                                   ' left after one loan's charges goes on to the next loan's.
                                   Dim prestamos As String() = accesoDatos.llenar(New DataTable, "SELECT PrestamoID FROM prestamos WHERE ClienteID = @p0 AND Etapa = @p1 ORDER BY Fecha",
                                                                                 clienteID(f, "Identificación"), etapaDePrestamo.Activo).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray
                                   If prestamos.Length = 0 Then Throw New Exception("el cliente " & f.texto("Identificación") & " no tiene préstamos activos.")
                                   ' Every row is dated laFechaDelCobro rather than a date of its
                                   ' own.
                                   Return pagar(prestamos, f.numero("Monto"), laFechaDelCobro, f.texto("Recibo"), Nothing, 0)
                               End Function)
        End Sub

        ''' <summary>Payments broken down by charge: each row pays one charge (kind and number) of a loan.</summary>
        Public Sub ImportarPagosDesgloseDeCobros()
            importar("Pagos por desglose", Function(filas)
                                               Dim f As fila = filas(0)
                                               Dim tipo As Integer
                                               Dim texto As String = f.texto("Tipo", True)
                                               ' Tipo may be a number, passed through as is, or a
                                               ' word matched without regard to case after trailing
                                               ' s's are trimmed, so "Moras" matches "mora".
                                               If Not Integer.TryParse(texto, tipo) Then
                                                   tipo = Array.IndexOf({"cuota", "mora", "seguro", "costo", "impuesto"}, texto.ToLowerInvariant.TrimEnd("s"c))
                                                   If tipo < 0 Then Throw New Exception("Tipo """ & texto & """ no es Cuota, Mora, Seguro, Costo ni Impuesto.")
                                                   ' The word's position picks the kind: cuota to
                                                   ' pagoACuota, mora to PagoAMora, seguro to 14, costo
                                                   ' to Gastos and impuesto to 15.
                                                   tipo = {TipoDeCobro.pagoACuota, TipoDeCobro.PagoAMora, 14, TipoDeCobro.Gastos, 15}(tipo)
                                               End If
                                               ' Número is required and, with the kind, limits
                                               ' aplicarPago to that one charge.
                                               Return pagar({prestamoDe(f)}, f.numero("Monto"), f.fecha("Fecha").Value, f.texto("Recibo"), tipo, CInt(f.numero("Número")))
                                           End Function)
        End Sub

        ''' <summary>
        ''' Applies a payment to the pending charges of the loans (only the one of the kind and number
        ''' given, when given), oldest first, as the payment form does (Cobros.aplicarPago): each charge
        ''' it covers is marked paid with the date and receipt, the rest goes on account of the next
        ''' charge, and the receipt's lines and the loan's last payment are written. The loans' balances
        ''' are refreshed. Returns a note of any amount left over.
        ''' </summary>
        Private Function pagar(ByVal prestamos As String(), ByVal monto As Decimal, ByVal fecha As Date, ByVal recibo As String, ByVal tipo As Integer?, ByVal numero As Integer) As String
            ' A zero or negative amount would pay nothing, so it throws before a receipt number is
            ' taken.
            If monto <= 0 Then Throw New Exception("el monto debe ser mayor que cero.")
            ' A receipt number is taken only when the row gives none, and it is shared by the
            ' lines of every loan this payment reaches.
            If recibo Is Nothing Then recibo = CStr(owner.oLoans.processIndex(IndexesID.ReciboEmpresa, owner.oConfig.curEmpleadoID))
            Dim cobros As New Cobros(oLoans)
            Dim resto As Decimal = monto
            For Each prestamoID As String In prestamos
                Dim prestamo = owner.oLoans.retrievePrestamoRow(prestamoID)
                ' resto carries over: what one loan leaves is what the next loan receives, and
                ' when tipo is given only the matching kind and number is paid.
                resto = cobros.aplicarPago(prestamo, resto, fecha, recibo, CInt(owner.oConfig.curEmpleadoID), 0, tipo, numero)
                ' Balances are refreshed after each loan so they reflect the charges just paid.
                owner.oLoans.actualizarCuota(prestamo, owner.oLoans.currentDate)
            Next
            ' When nothing was applied at all, no charge or receipt line was written for it, and
            ' the row throws.
            If resto = monto Then Throw New Exception("no hay " & If(tipo.HasValue, "ese cargo pendiente", "cargos pendientes") & " en " & String.Join(", ", prestamos) & ".")
            ' A payment of 500 against 420 pending returns a note that 80.00 was left unapplied; a
            ' payment used in full returns Nothing.
            Return If(resto > 0, "quedan " & FormatNumber(resto, 2) & " sin aplicar (recibo " & recibo & ").", Nothing)
        End Function
#End Region
    End Class
End Namespace
