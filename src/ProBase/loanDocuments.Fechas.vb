Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>
        ''' Moves the dates of a loan's pending installments. With cambiarFecha the loan's date has
        ''' become fecha and its first pending installment moves by as many days as the loan did;
        ''' otherwise the first pending installment falls on fecha. The later ones follow one period
        ''' of the loan's frequency apart. False (and a message) when there is nothing pending.
        ''' </summary>
        Public Function refecharCuotas(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal fecha As Date, ByVal cambiarFecha As Boolean, Optional ByVal a4 As Boolean = True,
                                       Optional ByVal a5 As Boolean = True, Optional ByVal a6 As Integer = 0, Optional ByVal a7 As Object = Nothing,
                                       Optional ByVal a8 As Boolean = False, Optional ByVal a9 As Object = Nothing) As Boolean
            Dim prestamoID As String = CStr(prestamo.PrestamoID)
            Dim desde As Object = If(cambiarFecha, accesoDatos.escalar("SELECT Fecha FROM prestamos WHERE PrestamoID = @p0", prestamoID),
                                     accesoDatos.escalar("SELECT MIN(Fecha) FROM cuotas WHERE PrestamoID = @p0 AND Estado NOT IN (@p1, @p2)", prestamoID, estados.Cancelado, estados.Inhabilitado))
            If desde Is Nothing Then
                Debug.debugg.handleMessage("El Préstamo " & prestamoID & " no tiene cuotas pendientes.")
                Return False
            End If
            Dim dias As Integer = (fecha.Date - CDate(desde).Date).Days
            Dim frecuencia As FrecuenciaDePagos = frecuenciaDe(prestamoID)
            Dim pendientes As DataTable = accesoDatos.llenar(New DataTable, "SELECT CuotaID, Fecha FROM cuotas WHERE PrestamoID = @p0 AND Estado NOT IN (@p1, @p2) ORDER BY Numero",
                                                             prestamoID, estados.Cancelado, estados.Inhabilitado)
            Dim primera As Date = CDate(pendientes.Rows(0)("Fecha")).AddDays(dias)
            For i As Integer = 0 To pendientes.Rows.Count - 1
                accesoDatos.ejecutar("UPDATE cuotas SET Fecha = @p1, FechaInicio = FechaInicio + @p2 * interval '1 day' WHERE CuotaID = @p0",
                                     pendientes.Rows(i)("CuotaID"), Config.curConf.sumarPeriodos(frecuencia, primera, i, False), dias)
            Next
            moverCargosConSusCuotas(prestamoID)
            If cambiarFecha Then
                accesoDatos.ejecutar("UPDATE prestamos SET Fecha = @p1, FechaInicioDeIncurrimiento = FechaInicioDeIncurrimiento + @p2 * interval '1 day' WHERE PrestamoID = @p0", prestamoID, fecha, dias)
                If Not prestamo.IsNull("FechaInicioDeIncurrimiento") Then prestamo.FechaInicioDeIncurrimiento = CDate(prestamo.FechaInicioDeIncurrimiento).AddDays(dias)
            End If
            actualizarCuota(prestamo, currentDate)
            Return True
        End Function

        ''' <summary>
        ''' Skips a collection date: in each loan the pending installment due on or after fecha,
        ''' and every later one, move to the next installment's date (the last one a period on).
        ''' Returns how many loans were changed.
        ''' </summary>
        Public Function saltarFecha(ByVal prestamos As String(), ByVal tabla As prestamosDS.spPrestamosDataTable, ByVal fecha As Date) As Integer
            Dim cambiados As Integer = 0
            For Each prestamoID As String In prestamos
                Dim cuotas As prestamosDS.spCuotasDataTable = spCuotasTA.spCuotasPrestamoID(prestamoID)
                Dim fechas As List(Of Date) = (From c In cuotas Select CDate(c.Fecha)).ToList
                Dim frecuencia As FrecuenciaDePagos = frecuenciaDe(prestamoID)
                Dim primera As Integer = -1
                For i As Integer = 0 To cuotas.Count - 1
                    If CInt(cuotas(i).Estado) <> estados.Cancelado AndAlso CInt(cuotas(i).Estado) <> estados.Inhabilitado AndAlso fechas(i) >= fecha.Date Then primera = i : Exit For
                Next
                If primera < 0 Then Continue For
                For i As Integer = primera To cuotas.Count - 1
                    If CInt(cuotas(i).Estado) = estados.Cancelado Then Continue For
                    Dim siguiente As Date = If(i + 1 < fechas.Count, fechas(i + 1), Config.curConf.sumarPeriodos(frecuencia, fechas(i), 1, False))
                    accesoDatos.ejecutar("UPDATE cuotas SET Fecha = @p1 WHERE CuotaID = @p0", cuotas(i).CuotaID, siguiente)
                Next
                moverCargosConSusCuotas(prestamoID)
                Dim fila As prestamosDS.spPrestamosRow = tabla.FindByPrestamoID(prestamoID)
                If fila IsNot Nothing Then actualizarCuota(fila, currentDate)
                cambiados += 1
            Next
            Return cambiados
        End Function

        ''' <summary>
        ''' Moves each loan's pending installments (with their insurance and taxes) due on a holiday (Empresa, Días Festivos) to the next
        ''' day that is not one, and marks the loan as excluding holidays. Returns how many loans were processed.
        ''' </summary>
        Public Function excluirDiasFestivos(ByVal prestamos As String(), ByVal tabla As prestamosDS.spPrestamosDataTable) As Integer
            For Each prestamoID As String In prestamos
                For Each cargos As String In {"cuotas", "seguros_pagos", "impuestos"}
                    accesoDatos.ejecutar("UPDATE " & cargos & " c SET Fecha = (SELECT MIN(d) FROM generate_series(c.Fecha::date + 1, c.Fecha::date + 366, interval '1 day') d " &
                                         "WHERE d::date NOT IN (SELECT Fecha FROM dias_feriados)) + (c.Fecha - c.Fecha::date) " &
                                         "WHERE c.PrestamoID = @p0 AND c.Estado NOT IN (@p1, @p2) AND c.Fecha::date IN (SELECT Fecha FROM dias_feriados)", prestamoID, estados.Cancelado, estados.Inhabilitado)
                Next
                accesoDatos.ejecutar("UPDATE prestamos SET excluirDiasFestivos = true WHERE PrestamoID = @p0", prestamoID)
                Dim fila As prestamosDS.spPrestamosRow = tabla.FindByPrestamoID(prestamoID)
                If fila IsNot Nothing Then
                    fila.excluirDiasFestivos = True
                    actualizarCuota(fila, currentDate)
                End If
            Next
            Return prestamos.Length
        End Function

        ''' <summary>
        ''' Recalculates a loan's amounts from its installments at a date: the balances, the total
        ''' due at the end, and the interest earned and collected.
        ''' </summary>
        Public Sub calcularInteres(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal fecha As Date, Optional ByVal a3 As Boolean = True, Optional ByVal a4 As Integer = 0,
                                   Optional ByVal a5 As Boolean = False, Optional ByVal a6 As Boolean = True)
            actualizarCuota(prestamo, fecha)
            Dim sumas As DataTable = accesoDatos.llenar(New DataTable,
                "SELECT COALESCE(SUM(Monto), 0) AS total, COALESCE(SUM(CASE WHEN Fecha <= @p2 THEN Monto - Principal END), 0) AS incurrida, " &
                "COALESCE(SUM(CASE WHEN Estado = @p1 THEN Monto - Principal END), 0) AS cobrada FROM cuotas WHERE PrestamoID = @p0 AND Estado <> @p3",
                CStr(prestamo.PrestamoID), estados.Cancelado, fecha, estados.Inhabilitado)
            prestamo.MontoEstimadoAlTermino = sumas.Rows(0)("total")
            prestamo.GananciaIncurrida = sumas.Rows(0)("incurrida")
            prestamo.GananciaCobrada = sumas.Rows(0)("cobrada")
            accesoDatos.ejecutar("UPDATE prestamos SET MontoEstimadoAlTermino = @p1, GananciaIncurrida = @p2, GananciaCobrada = @p3 WHERE PrestamoID = @p0",
                                 CStr(prestamo.PrestamoID), prestamo.MontoEstimadoAlTermino, prestamo.GananciaIncurrida, prestamo.GananciaCobrada)
        End Sub

        ''' <summary>The loan's payment frequency, as stored.</summary>
        Private Shared Function frecuenciaDe(ByVal prestamoID As String) As FrecuenciaDePagos
            Return CType(CInt(accesoDatos.escalar("SELECT FrecuenciaDePagos FROM prestamos WHERE PrestamoID = @p0", prestamoID)), FrecuenciaDePagos)
        End Function

        ''' <summary>The insurance and taxes of each pending installment of the loan stay due with it.</summary>
        Private Shared Sub moverCargosConSusCuotas(ByVal prestamoID As String)
            For Each cargos As String In {"seguros_pagos", "impuestos"}
                accesoDatos.ejecutar("UPDATE " & cargos & " s SET Fecha = c.Fecha FROM cuotas c WHERE s.PrestamoID = @p0 AND c.PrestamoID = s.PrestamoID AND c.Numero = s.Numero " &
                                     "AND s.Estado NOT IN (@p1, @p2) AND c.Estado NOT IN (@p1, @p2)", prestamoID, estados.Cancelado, estados.Inhabilitado)
            Next
        End Sub
    End Class
End Namespace
