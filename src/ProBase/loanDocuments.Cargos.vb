Imports CoreDB
Imports coreTypes
Imports loanBase.loanManager

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>Brings the loan's balance columns up to the date after its charges changed.</summary>
        Public Sub ActualizarPrestamoBalances(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal fecha As Date, ByVal saldos As loanBase.Saldos, ByVal conMoras As Boolean)
            actualizarCuota(prestamo, fecha)
        End Sub

        ''' <summary>
        ''' Adds a cost or charge to a loan, due at the date (today when none was chosen); it is listed
        ''' as "GC-n", n counting the loan's costs. Returns n.
        ''' </summary>
        Public Function costosLegales(ByVal prestamoID As String, ByVal monto As Decimal, ByVal fecha As Date, ByVal criterio As criterioDeApartacion,
                                      Optional ByVal tipoDeCosto As Integer = 0) As Integer
            Dim numero As Integer = CInt(accesoDatos.escalar("SELECT COALESCE(MAX(Numero), 0) + 1 FROM costos_legales WHERE PrestamoID = @p0", prestamoID))
            accesoDatos.ejecutar("INSERT INTO costos_legales (PrestamoID, Numero, TipoDeCosto, Fecha, Costo, Estado) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                 prestamoID, numero, tipoDeCosto, If(fecha = Date.MinValue, currentDate, fecha), monto, estados.Adelantada)
            Return numero
        End Function

        ''' <summary>Removes a cost or charge from its loan.</summary>
        Public Sub eliminarCosto(ByVal costoID As Long, ByVal empleadoID As Integer)
            accesoDatos.ejecutar("DELETE FROM costos_legales WHERE CostosLegalesID = @p0", costoID)
        End Sub

        ''' <summary>Disables a cost or charge: it stays listed but is no longer owed.</summary>
        Public Sub desactivarCosto(ByVal costoID As Long, ByVal empleadoID As Integer)
            accesoDatos.ejecutar("UPDATE costos_legales SET Estado = @p1 WHERE CostosLegalesID = @p0", costoID, estados.Inhabilitado)
        End Sub

        ''' <summary>Adds a late fee to an installment of the loan, due with the installment.</summary>
        Public Sub agregarMora(ByVal prestamoID As String, ByVal cuotaID As Long, ByVal monto As Decimal)
            accesoDatos.ejecutar("INSERT INTO moras (PrestamoID, CuotaID, Numero, Fecha, Monto, Estado) SELECT PrestamoID, CuotaID, Numero, Fecha, @p2, @p3 FROM cuotas WHERE CuotaID = @p1 AND PrestamoID = @p0",
                                 prestamoID, cuotaID, monto, estados.Adelantada)
        End Sub

        ''' <summary>What is left to collect of the loan's pending late fees, one row per fee in the order they fell due.</summary>
        Friend Function morasPendientes(ByVal prestamoID As String) As DataTable
            Return accesoDatos.llenar(New DataTable,
                "SELECT m.MoraID, m.Monto - COALESCE(m.Descuento, 0) - COALESCE((SELECT SUM(a.Abono) FROM abonos a WHERE a.CuotaID = m.MoraID AND a.TipoDeAbono = @p2 AND a.Estado = @p3), 0) AS resto " &
                "FROM moras m WHERE m.PrestamoID = @p0 AND m.Estado = @p1 ORDER BY m.Fecha, m.MoraID", prestamoID, estados.Adelantada, tipoDeCuotas.PagoAMora, estados.Adelantada)
        End Function

        ''' <summary>
        ''' The loan's pending late fees and what the role may do with them: a role allowed to forgive
        ''' late fees (PERDONAR_MORA_NORMALES) may discount all of them, any other must collect them whole.
        ''' </summary>
        Public Function descuentosEnMoras(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal cargo As RecursoRol) As DescuentosMoratorios
            Dim pendiente As Decimal = (From f As DataRow In morasPendientes(CStr(prestamo.PrestamoID)).Rows Select Convert.ToDecimal(f("resto"))).Sum()
            Dim info As New DescuentosMoratorios With {.hayMorasPendientes = pendiente > 0}
            info.descuentoMoratorioMaximo = If(estaAutorizado(Funciones.PERDONAR_MORA_NORMALES, cargo), pendiente, 0D)
            info.pagoMoratorioMinimo = pendiente - info.descuentoMoratorioMaximo
            Return info
        End Function

        ''' <summary>
        ''' Discounts the loan's pending late fees so that only the amount to be received is left to
        ''' collect of them; with processDescuento the discount stays within what the role may grant.
        ''' A fee discounted whole is settled at the date. Returns the status-bar sentence.
        ''' </summary>
        Public Function descontarMoras(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal montoARecibir As Decimal, ByVal fecha As Date, ByVal cargo As RecursoRol,
                                       Optional ByVal processDescuento As Boolean = True) As String
            Dim moras As DataTable = morasPendientes(CStr(prestamo.PrestamoID))
            Dim pendiente As Decimal = (From f As DataRow In moras.Rows Select Convert.ToDecimal(f("resto"))).Sum()
            Dim descuento As Decimal = Math.Max(0D, pendiente - montoARecibir)
            If processDescuento Then descuento = Math.Min(descuento, descuentosEnMoras(prestamo, cargo).descuentoMoratorioMaximo)
            Dim porDescontar As Decimal = descuento
            ' The newest fees are discounted first, so what is left to collect is the oldest.
            For i As Integer = moras.Rows.Count - 1 To 0 Step -1
                If porDescontar <= 0 Then Exit For
                Dim parte As Decimal = Math.Min(porDescontar, Convert.ToDecimal(moras.Rows(i)("resto")))
                Dim saldada As Boolean = parte = Convert.ToDecimal(moras.Rows(i)("resto"))
                accesoDatos.ejecutar("UPDATE moras SET Descuento = COALESCE(Descuento, 0) + @p1, Estado = CASE WHEN @p2 THEN @p3 ELSE Estado END, FechaSaldada = CASE WHEN @p2 THEN @p4 ELSE FechaSaldada END WHERE MoraID = @p0",
                                     moras.Rows(i)("MoraID"), parte, saldada, estados.Cancelado, fecha)
                porDescontar -= parte
            Next
            actualizarCuota(prestamo, fecha)
            Return "Se descontaron " & FormatCurrency(descuento, 2) & " de moras al préstamo " & CStr(prestamo.PrestamoID) & "; quedan " & FormatCurrency(pendiente - descuento, 2) & " de moras por cobrar."
        End Function

        ''' <summary>Gives an unpaid installment a new total; returns the status-bar sentence.</summary>
        Public Function modificarMontoCuota(ByVal cuotaID As Long, ByVal monto As Decimal, ByVal prestamo As prestamosDS.spPrestamosRow) As String
            If accesoDatos.ejecutar("UPDATE cuotas SET Monto = @p1 WHERE CuotaID = @p0 AND Estado <> @p2", cuotaID, monto, estados.Cancelado) = 0 Then
                Return "La cuota ya está saldada; su monto no cambia."
            End If
            calcularInteres(prestamo, currentDate)
            Return "La cuota tiene ahora un monto de " & FormatCurrency(monto, 2) & "."
        End Function

        ''' <summary>Sets the loan's late-fee percentage; returns the status-bar sentence.</summary>
        Public Function cambiarPorcentajeMoratorio(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal porcentaje As Decimal) As String
            accesoDatos.ejecutar("UPDATE prestamos SET PorcentajeMoratorio = @p1 WHERE PrestamoID = @p0", CStr(prestamo.PrestamoID), porcentaje)
            prestamo.PorcentajeMoratorio = porcentaje
            Return "El porcentaje moratorio del préstamo " & CStr(prestamo.PrestamoID) & " es ahora " & porcentaje & "%."
        End Function
    End Class
End Namespace
