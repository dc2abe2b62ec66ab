Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>Months, or days when no months, between two installments of each payment frequency.</summary>
        Public Shared Function periodoDePago(ByVal frecuencia As FrecuenciaDePagos) As KeyValuePair(Of Integer, Integer)
            Select Case frecuencia
                Case FrecuenciaDePagos.Anual : Return New KeyValuePair(Of Integer, Integer)(12, 0)
                Case FrecuenciaDePagos.Semestrales : Return New KeyValuePair(Of Integer, Integer)(6, 0)
                Case FrecuenciaDePagos.Trimestrales : Return New KeyValuePair(Of Integer, Integer)(3, 0)
                Case FrecuenciaDePagos.Bimensual : Return New KeyValuePair(Of Integer, Integer)(2, 0)
                Case FrecuenciaDePagos.Quincenal, FrecuenciaDePagos.Quincenas : Return New KeyValuePair(Of Integer, Integer)(0, 15)
                Case FrecuenciaDePagos.Catorcenal : Return New KeyValuePair(Of Integer, Integer)(0, 14)
                Case FrecuenciaDePagos.Decenal : Return New KeyValuePair(Of Integer, Integer)(0, 10)
                Case FrecuenciaDePagos.semanal, FrecuenciaDePagos.Semanalmente : Return New KeyValuePair(Of Integer, Integer)(0, 7)
                Case FrecuenciaDePagos.CadaDosDias, FrecuenciaDePagos.Interdiario : Return New KeyValuePair(Of Integer, Integer)(0, 2)
                Case FrecuenciaDePagos.Diariamente : Return New KeyValuePair(Of Integer, Integer)(0, 1)
                Case Else : Return New KeyValuePair(Of Integer, Integer)(1, 0)
            End Select
        End Function

        ''' <summary>
        ''' What a loan still owes in installments, after what was forgiven and paid on account of them, and the
        ''' capital among it (the abonos pay the interest first, as Cobros.aplicarPago takes them).
        ''' </summary>
        Public Function deudaPendiente(ByVal prestamoID As String) As Decimal()
            Dim q As New consulta
            Dim sumas As DataTable = accesoDatos.llenar(New DataTable, "SELECT COALESCE(SUM" & restoDe("abonado") & ", 0) AS total, " &
                "COALESCE(SUM" & capitalRestoDe("abonado") & ", 0) AS capital FROM (SELECT v.*, " & recibidoAl(q, "FALSE") & " AS abonado " &
                "FROM pagos_view v WHERE v.PrestamoID = " & q.p(prestamoID) & " AND v.TipoDeCuota = " & q.p(CInt(TipoDeCobro.pagoACuota)) &
                " AND v.Estado NOT IN (" & q.p(estados.Cancelado) & ", " & q.p(estados.Inhabilitado) & ")) v", q.valores.ToArray)
            Return {CDec(sumas.Rows(0)("total")), CDec(sumas.Rows(0)("capital"))}
        End Function

        ''' <summary>
        ''' Restructures a loan: what its pending installments still owe (plus, when re-crediting, the
        ''' amount lent again) is spread over new installments from the date given at the loan's
        ''' frequency, which replace them; the loan is marked renegotiated, refinanced or renewed.
        ''' Returns the status text.
        ''' </summary>
        Public Function restructurarPrestamo(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal tipo As tipoDeRestructuracion, ByVal cuotas As Integer, ByVal primeraFecha As Date,
                                             ByVal adicional As Decimal, ByVal empleadoID As Integer) As String
            If cuotas < 1 Then Throw New Exception("Debe indicar la cantidad de cuotas.")
            Dim prestamoID As String = CStr(prestamo.PrestamoID)
            Dim deuda As Decimal() = deudaPendiente(prestamoID)
            Dim total As Decimal = deuda(0) + adicional
            If total <= 0 Then Throw New Exception("El Préstamo " & prestamoID & " no tiene balance pendiente para reestructurar.")
            Dim monto As Decimal = repartirCuotas(prestamo, cuotas, primeraFecha, total, deuda(1) + adicional)
            Dim estado As estadoDePrestamo = If(tipo = tipoDeRestructuracion.Revolver, estadoDePrestamo.Renovado,
                                                If(tipo = tipoDeRestructuracion.Refinanciamiento, estadoDePrestamo.Refinanciado, estadoDePrestamo.Renegociado))
            prestamo.Estado = estado
            prestamo.EstadoModificado = currentTime
            If adicional <> 0 Then
                prestamo.MontoAprobado = CDec(If(prestamo.IsNull("MontoAprobado"), 0D, prestamo.MontoAprobado)) + adicional
                prestamo.MontoPrestamo = CDec(If(prestamo.IsNull("MontoPrestamo"), 0D, prestamo.MontoPrestamo)) + adicional
            End If
            accesoDatos.ejecutar("UPDATE prestamos SET Estado = @p1, EstadoModificado = @p2, MontoAprobado = @p3, MontoPrestamo = @p4 WHERE PrestamoID = @p0",
                                 prestamoID, estado, prestamo.EstadoModificado, prestamo.MontoAprobado, prestamo.MontoPrestamo)
            calcularInteres(prestamo, currentDate)
            Dim texto As String = "El Préstamo " & prestamoID & " ha sido " & Config.curConf.toPhrase(estado.ToString).ToLower & " en " & cuotas & " cuotas de " & FormatCurrency(monto, 2) &
                                  " a partir del " & primeraFecha.ToLongDateString & "."
            guardarAnotaciones(texto & " Deuda reestructurada: " & FormatCurrency(total, 2) & ".", prestamoID, empleadoID, CInt(prestamo.ClienteID), currentTime, False, tipoDeSeguimientos.Prestamo)
            Return texto
        End Function

        ''' <summary>
        ''' Replaces the pending installments of a loan by as many as given for the amount and
        ''' capital given, the first on the date given and the others at the loan's frequency;
        ''' updates the loan's count of installments and installment amount; returns that amount.
        ''' </summary>
        Private Function repartirCuotas(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal cuotas As Integer, ByVal primeraFecha As Date, ByVal total As Decimal, ByVal capital As Decimal) As Decimal
            Dim prestamoID As String = CStr(prestamo.PrestamoID)
            ' The pending installments give way to the new ones; paid ones and other charges stay. One with payments on
            ' account stays as what they paid (its capital part as calcularSaldo takes it), paid on the last one's date and
            ' receipt, so that they stay collected with it and voiding that receipt makes it owed again.
            accesoDatos.ejecutar("UPDATE cuotas c SET Monto = b.abonado, Principal = GREATEST(b.abonado - c.Monto + c.Principal, 0), Descuento = NULL, Estado = @p1, FechaSaldada = b.fecha, Recibo = b.recibo " &
                                 "FROM (SELECT v.PagoID, SUM(a.Abono) AS abonado, MAX(a.FechaTransaccion) AS fecha, (ARRAY_AGG(a.Recibo ORDER BY a.FechaTransaccion DESC, a.AbonoID DESC))[1] AS recibo " &
                                 "FROM pagos_view v JOIN abonos a ON " & loanBase.Cobros.abonosDeSQL &
                                 " WHERE v.PrestamoID = @p0 AND v.TipoDeCuota = @p4 AND v.Estado NOT IN (@p1, @p2) AND a.Estado = @p3 GROUP BY v.PagoID) b WHERE c.CuotaID = b.PagoID",
                                 prestamoID, estados.Cancelado, estados.Inhabilitado, estados.Adelantada, TipoDeCobro.pagoACuota)
            accesoDatos.ejecutar("DELETE FROM cuotas WHERE PrestamoID = @p0 AND Estado NOT IN (@p1, @p2)", prestamoID, estados.Cancelado, estados.Inhabilitado)
            Dim numero As Integer = CInt(accesoDatos.escalar("SELECT COALESCE(MAX(Numero), 0) FROM cuotas WHERE PrestamoID = @p0", prestamoID))
            Dim periodo = periodoDePago(If(prestamo.IsNull("FrecuenciaDePagos"), FrecuenciaDePagos.Mensual, CType(CInt(prestamo.FrecuenciaDePagos), FrecuenciaDePagos)))
            Dim monto As Decimal = Math.Round(total / cuotas, 2), principal As Decimal = Math.Round(capital / cuotas, 2)
            Dim anterior As Date = currentDate
            For i As Integer = 0 To cuotas - 1
                Dim fecha As Date = primeraFecha.AddMonths(periodo.Key * i).AddDays(periodo.Value * i)
                Dim ultima As Boolean = i = cuotas - 1
                accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, FechaInicio, Fecha, Monto, Principal, Estado) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                                     prestamoID, numero + i + 1, anterior, fecha, If(ultima, total - monto * (cuotas - 1), monto), If(ultima, capital - principal * (cuotas - 1), principal), estados.Adelantada)
                anterior = fecha
            Next
            prestamo.CantidadDeCuotas = numero + cuotas
            prestamo.MontoPorPagos = monto
            accesoDatos.ejecutar("UPDATE prestamos SET CantidadDeCuotas = @p1, MontoPorPagos = @p2 WHERE PrestamoID = @p0", prestamoID, prestamo.CantidadDeCuotas, monto)
            Return monto
        End Function

        ''' <summary>Changes the term: the pending installments are spread over as many as given, from the first one's date.</summary>
        Public Function modificarTermino(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal cuotas As Integer) As String
            If cuotas < 1 Then Throw New Exception("Debe indicar la cantidad de cuotas.")
            Dim primera As Object = accesoDatos.escalar("SELECT MIN(Fecha) FROM cuotas WHERE PrestamoID = @p0 AND Estado NOT IN (@p1, @p2)", CStr(prestamo.PrestamoID), estados.Cancelado, estados.Inhabilitado)
            If primera Is Nothing Then Throw New Exception("El Préstamo " & CStr(prestamo.PrestamoID) & " no tiene cuotas pendientes.")
            Dim deuda As Decimal() = deudaPendiente(CStr(prestamo.PrestamoID))
            Dim monto As Decimal = repartirCuotas(prestamo, cuotas, CDate(primera), deuda(0), deuda(1))
            calcularInteres(prestamo, currentDate)
            Return "El término del Préstamo " & CStr(prestamo.PrestamoID) & " ha sido cambiado a " & cuotas & " cuotas pendientes de " & FormatCurrency(monto, 2) & "."
        End Function

        ''' <summary>Confirms the embargo in course on the date given, charging its cost, and notes it.</summary>
        Public Sub confirmarEmbargo(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal fecha As Date, ByVal costo As Decimal, ByVal empleadoID As Integer)
            oNotificaciones.confirmarNotificacion(prestamo, fecha, costo)
            guardarAnotaciones("Embargo ejecutado el " & fecha.ToLongDateString & " con un costo de " & FormatCurrency(costo, 2) & ".", CStr(prestamo.PrestamoID), empleadoID, CInt(prestamo.ClienteID), currentTime)
        End Sub
    End Class
End Namespace
