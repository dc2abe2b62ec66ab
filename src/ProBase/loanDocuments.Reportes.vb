Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    ''' <summary>
    ''' The reports of the Reportes and Informes menus. Each one holds its own query and columns and
    ''' hands the table to reporteArchivo, which writes the file (HTML, or an Excel workbook for the
    ''' Excel kind) and opens it; each returns the file written. Charges are the rows of pagos_view
    ''' (TipoDeCuota: 12 installment, 13 late fee, 14 insurance, 8 cost, 15 tax); paid is Estado 1
    ''' (estados.Cancelado), disabled 2 (estados.Inhabilitado: a disabled cost or insurance installment, the
    ''' pending charges of a closed loan), anything else pending; a voided late fee (Estado 5, estados.Anulado,
    ''' as anularMora leaves it) is not in pagos_view. A voided receipt's abonos are Estado 2.
    ''' </summary>
    Partial Public Class loanDocuments
        Public Property oNotificaciones As New Notificaciones

        ''' <summary>The values of a query, numbered @p0, @p1 … in the order they are added.</summary>
        Friend Class consulta
            ''' <summary>
            ''' valores keeps the values in the order p was called, and that order is their
            ''' numbering.
            ''' </summary>
            Public ReadOnly valores As New List(Of Object)
            Public Function p(ByVal valor As Object) As String
                valores.Add(valor)
                Return "@p" & (valores.Count - 1)
            End Function
        End Class

        ''' <summary>
        ''' The client's full name, with missing parts as empty text and outer spaces trimmed. It
        ''' needs the cl alias that unirSQL joins.
        ''' </summary>
        Private Const clienteSQL As String = "TRIM(COALESCE(cl.Nombres, '') || ' ' || COALESCE(cl.Apellidos, ''))"
        Private Const encargadoSQL As String = "TRIM(COALESCE(e.Nombres, '') || ' ' || COALESCE(e.Apellidos, ''))"
        ''' <summary>
        ''' Joins the loan's client (cl) and employee (e); LEFT JOIN keeps loans that lack either.
        ''' </summary>
        Private Const unirSQL As String = " LEFT JOIN clientes cl ON cl.ClienteID = p.ClienteID LEFT JOIN empleados e ON e.EmpleadoID = p.EmpleadoID "
        ''' <summary>
        ''' Labels a charge by TipoDeCuota. Any kind not listed, 15 among them, reads Impuesto.
        ''' </summary>
        Private Const conceptoSQL As String = "CASE v.TipoDeCuota WHEN 12 THEN 'Cuota' WHEN 13 THEN 'Mora' WHEN 14 THEN 'Seguro' WHEN 8 THEN 'Gasto' ELSE 'Impuesto' END"

        ''' <summary>
        ''' What was collected: each payment on account on its date (of an installment the interest before the capital, as
        ''' Cobros.aplicarPago takes them; also on a late fee removed since), and each paid charge on its date of payment, less what was forgiven and paid on account of it (one that brought nothing is left out).
        ''' </summary>
        Private Shared ReadOnly cobrosSQL As String = "WITH abonados AS (SELECT v.PrestamoID, v.PagoID, v.TipoDeCuota, a.Recibo, a.FechaTransaccion, a.Abono, " &
            "GREATEST(SUM(a.Abono) OVER w - v.Monto + v.Principal, 0) - GREATEST(SUM(a.Abono) OVER w - a.Abono - v.Monto + v.Principal, 0) AS Capital FROM abonos a " &
            "JOIN pagos_view v ON " & loanBase.Cobros.abonosDeSQL & " WHERE a.Estado <> 2 WINDOW w AS (PARTITION BY v.TipoDeCuota, v.PagoID ORDER BY a.FechaTransaccion, a.AbonoID) " &
            "UNION ALL SELECT PrestamoID, PagoID, TipoDeCuota, Recibo, FechaTransaccion, Abono, 0 FROM (" & loanBase.Cobros.abonosDeMorasAnuladasSQL & ") r), " &
            "cobros AS (SELECT PrestamoID, Recibo, FechaSaldada AS FechaCobro, TipoDeCuota, Monto - COALESCE(Descuento, 0) - COALESCE(b.Abono, 0) AS Cobrado, " &
            "CASE WHEN TipoDeCuota = 12 THEN Principal - COALESCE(b.Capital, 0) ELSE 0 END AS Capital FROM pagos_view LEFT JOIN (SELECT TipoDeCuota, PagoID, " &
            "SUM(Abono) AS Abono, SUM(Capital) AS Capital FROM abonados GROUP BY 1, 2) b USING (TipoDeCuota, PagoID) WHERE Estado = 1 AND Monto - COALESCE(Descuento, 0) - COALESCE(b.Abono, 0) <> 0 " &
            "UNION ALL SELECT PrestamoID, Recibo, FechaTransaccion, TipoDeCuota, Abono, Capital FROM abonados) "
        ''' <summary>
        ''' Splits collection rows into columns. An installment row's capital goes to Capital and
        ''' the rest of what it brought to Interés: Cobrado 120 with Capital 90 gives 90 and 30. The
        ''' other kinds go whole to their own column, and Total adds every row.
        ''' </summary>
        Private Const montosCobradosSQL As String = "SUM(CASE WHEN c.TipoDeCuota = 12 THEN c.Capital ELSE 0 END) AS ""Capital"", " &
            "SUM(CASE WHEN c.TipoDeCuota = 12 THEN c.Cobrado - c.Capital ELSE 0 END) AS ""Interés"", SUM(CASE WHEN c.TipoDeCuota = 13 THEN c.Cobrado ELSE 0 END) AS ""Moras"", " &
            "SUM(CASE WHEN c.TipoDeCuota = 14 THEN c.Cobrado ELSE 0 END) AS ""Seguros"", SUM(CASE WHEN c.TipoDeCuota = 8 THEN c.Cobrado ELSE 0 END) AS ""Gastos"", " &
            "SUM(CASE WHEN c.TipoDeCuota = 15 THEN c.Cobrado ELSE 0 END) AS ""Impuestos"", SUM(c.Cobrado) AS ""Total"""
        ''' <summary>
        ''' Reads the cobros CTE, so it only works after cobrosSQL. It ends in WHERE TRUE so that
        ''' each filter can be appended as " AND …".
        ''' </summary>
        Private Const desdeCobrosSQL As String = " FROM cobros c JOIN prestamos p ON p.PrestamoID = c.PrestamoID" & unirSQL & "WHERE TRUE"

#Region "Piezas"
        ''' <summary>
        ''' The scope line printed on a report for a range.
        ''' </summary>
        Private Shared Function rango(ByVal desde As Date, ByVal hasta As Date) As String
            Return "Desde " & desde.ToShortDateString & " hasta " & hasta.ToShortDateString
        End Function

        ''' <summary>
        ''' A half-open range of whole days: from the start of desde to before the day after hasta.
        ''' So desde = hasta covers that one day, and a timestamp late on hasta still counts. Adds
        ''' two values, desde first.
        ''' </summary>
        Private Shared Function entre(ByVal q As consulta, ByVal columna As String, ByVal desde As Date, ByVal hasta As Date) As String
            Return " AND " & columna & " >= " & q.p(desde.Date) & " AND " & columna & " < " & q.p(hasta.Date.AddDays(1))
        End Function

        ''' <summary>Administrators and directors see every loan; anyone else those they manage.</summary>
        Private Shared Function porCargo(ByVal q As consulta, ByVal cargo As Object, ByVal empleadoID As Object) As String
            ' cargo must convert to an Integer; a value that cannot throws.
            Dim rol As RecursoRol = CType(CInt(cargo), RecursoRol)
            ' These roles get no filter and no parameter.
            If rol = RecursoRol.Administrador OrElse rol = RecursoRol.Director Then Return ""
            ' One parameter serves both columns.
            Dim id As String = q.p(CInt(empleadoID))
            Return " AND (p.EmpleadoID = " & id & " OR p.EjecutivoID = " & id & ")"
        End Function

        Private Shared Function porSucursal(ByVal q As consulta, ByVal sucursal As Object) As String
            ' Val reads the leading number of the text, so "12" gives 12 and a text that does not
            ' start with a number gives 0.
            Return " AND p.OficinaID = " & q.p(CInt(Val(sucursal)))
        End Function

        Private Shared Function porEmpleado(ByVal q As consulta, ByVal empleadoID As Object) As String
            ' Filters only on the loan's EmpleadoID, not on EjecutivoID as porCargo does.
            Return " AND p.EmpleadoID = " & q.p(CInt(empleadoID))
        End Function

        ''' <summary>Whether a charge (alias v) stood paid at the end of a day.</summary>
        Private Shared Function pagadaAl(ByVal q As consulta, ByVal corte As Date) As String
            ' Paid at the cut means paid and settled before the next day; without a FechaSaldada
            ' the due date is used instead. A charge settled the day after the cut shows as
            ' pending in a report at that cut, even if it is paid now.
            Return "(v.Estado = 1 AND COALESCE(v.FechaSaldada, v.Fecha) < " & q.p(corte.Date.AddDays(1)) & ")"
        End Function

        ''' <summary>
        ''' What a charge (alias v) had received: when it stood paid (pagada) its amount less what was forgiven (Descuento),
        ''' else its payments on account up to the end of the day of the cut (all of them without one).
        ''' </summary>
        Friend Shared Function recibidoAl(ByVal q As consulta, ByVal pagada As String, Optional ByVal corte As Date? = Nothing) As String
            ' Parameters are added in order: the disabled state first, then the end of the cut day
            ' when there is one. Payments on account of voided receipts (state 2) never count.
            ' Passing "FALSE" as pagada always sums the payments on account, which callers do for
            ' charges they already keep to unpaid ones.
            Return "(CASE WHEN " & pagada & " THEN v.Monto - COALESCE(v.Descuento, 0) ELSE COALESCE((SELECT SUM(a.Abono) FROM abonos a WHERE " & loanBase.Cobros.abonosDeSQL &
                " AND a.Estado <> " & q.p(CInt(estados.Inhabilitado)) & If(corte.HasValue, " AND a.FechaTransaccion < " & q.p(corte.Value.Date.AddDays(1)), "") & "), 0) END)"
        End Function

        ''' <summary>What is left of a charge (alias v) that received recibido: its amount less what was forgiven and received.</summary>
        Friend Shared Function restoDe(ByVal recibido As String) As String
            ' Returned in parentheses, so callers can write "SUM" & restoDe(…) and get SUM(…).
            ' Monto 120, Descuento 10 and recibido 30 leave 80. A paid charge received Monto less
            ' Descuento, so it leaves 0.
            Return "(v.Monto - COALESCE(v.Descuento, 0) - " & recibido & ")"
        End Function

        ''' <summary>What is left of the capital of an installment (alias v) that received recibido: its payments on account pay the interest first.</summary>
        Private Shared Function capitalRestoDe(ByVal recibido As String) As String
            ' Interest (Monto less Principal) is covered first. Monto 120, Principal 100 and
            ' recibido 50 give 100 - 30 = 70. With recibido 10, everything received went to
            ' interest, and 100 is left.
            Return "(v.Principal - GREATEST(" & recibido & " - v.Monto + v.Principal, 0))"
        End Function

        ''' <summary>Set while a document is written to be sent by e-mail rather than opened.</summary>
        Private paraEnviar As Boolean

        ''' <summary>
        ''' Runs the query with the values of q, so q must be the consulta the SQL was built with.
        ''' reporteArchivo.escribir gets the company name, title, scope line, table and the excel
        ''' flag, with Not paraEnviar as its last argument; the path it returns is passed back.
        ''' </summary>
        Private Function emitir(ByVal titulo As String, ByVal alcance As String, ByVal sql As String, ByVal q As consulta, Optional ByVal excel As Boolean = False) As String
            Dim tabla As DataTable = accesoDatos.llenar(New DataTable, sql, q.valores.ToArray)
            Return reporteArchivo.escribir(Convert.ToString(downloadParametro(Parametros.NombreDeEmpresa, "")), titulo, alcance, tabla, excel, Not paraEnviar)
        End Function

        ''' <summary>Collections by receipt, or by loan, with their parts (capital, interest, late fees…).</summary>
        Private Function desgloseDeCobros(ByVal titulo As String, ByVal alcance As String, ByVal filtro As String, ByVal q As consulta, ByVal porPrestamo As Boolean, Optional ByVal excel As Boolean = False) As String
            ' filtro is appended after WHERE TRUE and may use the aliases c, p, cl and e.
            Dim sql As String
            If porPrestamo Then
                ' Per loan: one row each, counting its distinct receipts.
                sql = cobrosSQL & "SELECT p.PrestamoID AS ""Préstamo"", " & clienteSQL & " AS ""Cliente"", COUNT(DISTINCT c.Recibo) AS ""Recibos"", " & montosCobradosSQL &
                      desdeCobrosSQL & filtro & " GROUP BY p.PrestamoID, cl.Nombres, cl.Apellidos ORDER BY 1"
            Else
                ' Per receipt: its date is the earliest collection date among its lines. Rows are
                ' ordered by that date, then receipt, then loan.
                sql = cobrosSQL & "SELECT c.Recibo AS ""Recibo"", MIN(c.FechaCobro)::date AS ""Fecha"", p.PrestamoID AS ""Préstamo"", " & clienteSQL & " AS ""Cliente"", " & montosCobradosSQL &
                      desdeCobrosSQL & filtro & " GROUP BY c.Recibo, p.PrestamoID, cl.Nombres, cl.Apellidos ORDER BY 2, 1, 3"
            End If
            Return emitir(titulo, alcance, sql, q, excel)
        End Function

        ''' <summary>Collections by day.</summary>
        Private Function ingresosPorDia(ByVal titulo As String, ByVal alcance As String, ByVal filtro As String, ByVal q As consulta) As String
            ' Each collection row's date is cast to a day, and the rows are summed per day.
            Return emitir(titulo, alcance, cobrosSQL & "SELECT c.FechaCobro::date AS ""Fecha"", COUNT(DISTINCT c.Recibo) AS ""Recibos"", " & montosCobradosSQL &
                          desdeCobrosSQL & filtro & " GROUP BY 1 ORDER BY 1", q)
        End Function

        ''' <summary>Loans with what their installments had collected, left pending and overdue at a date.</summary>
        Private Function desgloseDePrestamos(ByVal titulo As String, ByVal alcance As String, ByVal filtro As String, ByVal q As consulta, ByVal corte As Date, Optional ByVal excel As Boolean = False) As String
            ' pagada and recibido both carry the cut, so balances are as they stood at its end;
            ' later payments do not lower them.
            Dim pagada As String = pagadaAl(q, corte)
            Dim recibido As String = recibidoAl(q, pagada, corte)
            ' Only installments (12) that are not disabled are summed. The LEFT JOIN keeps loans
            ' with none, shown as zeros, and filtro may test the subquery alias s. Vencido counts
            ' what was unpaid at the cut and fell due before the cut day began.
            Dim sql As String = "SELECT p.PrestamoID AS ""Préstamo"", " & clienteSQL & " AS ""Cliente"", " & encargadoSQL & " AS ""Encargado"", p.Fecha::date AS ""Fecha"", " &
                "COALESCE(p.MontoPrestamo, 0) AS ""Prestado"", COALESCE(s.cobrado, 0) AS ""Cobrado"", COALESCE(s.balance, 0) AS ""Balance"", COALESCE(s.vencido, 0) AS ""Vencido"" " &
                "FROM prestamos p" & unirSQL & "LEFT JOIN (SELECT v.PrestamoID, SUM(" & recibido & ") AS cobrado, " &
                "SUM(" & restoDe(recibido) & ") AS balance, SUM(CASE WHEN NOT " & pagada & " AND v.Fecha < " & q.p(corte.Date) & " THEN " & restoDe(recibido) & " ELSE 0 END) AS vencido " &
                "FROM pagos_view v WHERE v.TipoDeCuota = 12 AND v.Estado <> 2 GROUP BY v.PrestamoID) s ON s.PrestamoID = p.PrestamoID WHERE TRUE" & filtro & " ORDER BY p.Fecha, p.PrestamoID"
            Return emitir(titulo, alcance, sql, q, excel)
        End Function

        ''' <summary>Charges one by one, as they stood at a date.</summary>
        Private Function desgloseDeCargos(ByVal titulo As String, ByVal alcance As String, ByVal filtro As String, ByVal q As consulta, ByVal corte As Date, Optional ByVal excel As Boolean = False) As String
            ' Same cut as in desgloseDePrestamos: paid, received and pending as they stood at its
            ' end.
            Dim pagada As String = pagadaAl(q, corte)
            Dim recibido As String = recibidoAl(q, pagada, corte)
            ' The cut day as a date, so subtracting days gives whole days.
            Dim dia As String = "CAST(" & q.p(corte.Date) & " AS date)"
            ' A charge unpaid at the cut and due ten days before it shows 10 days late; a paid or
            ' not yet due one shows 0. filtro may hold {pagada}, which is replaced here by the
            ' paid-at-cut condition, so callers can ask for NOT {pagada} before that condition
            ' exists. Disabled charges (state 2) are left out.
            Dim sql As String = "SELECT v.PrestamoID AS ""Préstamo"", " & clienteSQL & " AS ""Cliente"", " & conceptoSQL & " AS ""Concepto"", v.Numero AS ""Número"", v.Fecha::date AS ""Vence"", " &
                "v.Monto AS ""Monto"", " & recibido & " AS ""Cobrado"", " & restoDe(recibido) & " AS ""Pendiente"", " &
                "CASE WHEN NOT " & pagada & " AND v.Fecha::date < " & dia & " THEN " & dia & " - v.Fecha::date ELSE 0 END AS ""Días de atraso"" " &
                "FROM pagos_view v JOIN prestamos p ON p.PrestamoID = v.PrestamoID" & unirSQL & "WHERE v.Estado <> 2" & filtro.Replace("{pagada}", pagada) & " ORDER BY v.PrestamoID, v.Fecha, v.TipoDeCuota, v.Numero"
            Return emitir(titulo, alcance, sql, q, excel)
        End Function

        ''' <summary>A collection sheet: per loan, the charges pending and due before a date, with where to find the client.</summary>
        Private Function hojaDeCobros(ByVal titulo As String, ByVal alcance As String, ByVal filtro As String, ByVal q As consulta, ByVal antesDe As Date) As String
            ' Charges neither paid nor disabled and due before antesDe, summed per loan. Por
            ' cobrar takes away every payment on account made so far. antesDe is used as given:
            ' callers pass either now or the start of the day after their date. Cobrado is an
            ' empty text column.
            Dim sql As String = "SELECT p.PrestamoID AS ""Préstamo"", " & clienteSQL & " AS ""Cliente"", cl.Telefono AS ""Teléfono"", cl.Direccion AS ""Dirección"", " &
                "COUNT(*) AS ""Cargos"", MIN(v.Fecha)::date AS ""Desde"", SUM" & restoDe(recibidoAl(q, "FALSE")) & " AS ""Por cobrar"", '' AS ""Cobrado"" " &
                "FROM pagos_view v JOIN prestamos p ON p.PrestamoID = v.PrestamoID" & unirSQL & "WHERE v.Estado NOT IN (1, 2) AND v.Fecha < " & q.p(antesDe) & filtro &
                " GROUP BY p.PrestamoID, cl.Nombres, cl.Apellidos, cl.Telefono, cl.Direccion ORDER BY 2, 1"
            Return emitir(titulo, alcance, sql, q)
        End Function

        ''' <summary>A payroll (nómina) sheet: per client and employer, what is to be deducted up to a date.</summary>
        Private Function hojaDeNomina(ByVal titulo As String, ByVal alcance As String, ByVal filtro As String, ByVal q As consulta, ByVal antesDe As Date, Optional ByVal excel As Boolean = False) As String
            ' When the client has several employers, Empresa is the first of them in text order.
            ' Descuento is what is left of the loan's pending charges due before antesDe.
            Dim sql As String = "SELECT cl.Identificacion AS ""Identificación"", " & clienteSQL & " AS ""Cliente"", " &
                "(SELECT MIN(Empresa) FROM empleo WHERE empleo.ClienteID = p.ClienteID) AS ""Empresa"", p.PrestamoID AS ""Préstamo"", SUM" & restoDe(recibidoAl(q, "FALSE")) & " AS ""Descuento"" " &
                "FROM pagos_view v JOIN prestamos p ON p.PrestamoID = v.PrestamoID" & unirSQL & "WHERE v.Estado NOT IN (1, 2) AND v.Fecha < " & q.p(antesDe) & filtro &
                " GROUP BY p.PrestamoID, p.ClienteID, cl.Identificacion, cl.Nombres, cl.Apellidos ORDER BY 2, 4"
            Return emitir(titulo, alcance, sql, q, excel)
        End Function

        Private Shared Function prestamosDe(ByVal q As consulta, ByVal tabla As prestamosDS.spPrestamosDataTable) As String
            ' The loans of a list, by their codes, as one text-array parameter.
            Return " AND p.PrestamoID = ANY(" & q.p((From fila In tabla Select CStr(fila.PrestamoID)).ToArray) & ")"
        End Function
#End Region

#Region "Ingresos (R1)"
        Public Function IngresosCobrados(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Collections of the range by day, limited to what the role may see.
            Return ingresosPorDia("Relación de Cobrados", rango(desde, hasta), entre(q, "c.FechaCobro", desde, hasta) & porCargo(q, cargo, empleadoID), q)
        End Function

        Public Function IngresosCobrados(ByVal desde As Date, ByVal hasta As Date, ByVal sucursal As String, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' The same for one office; porSucursal shows how sucursal is read.
            Return ingresosPorDia("Cobros de la Sucursal " & sucursal, rango(desde, hasta), entre(q, "c.FechaCobro", desde, hasta) & porSucursal(q, sucursal) & porCargo(q, cargo, empleadoID), q)
        End Function

        Public Function IngresosCobradosporEmpleado(ByVal desde As Date, ByVal hasta As Date, ByVal nombre As String, ByVal cargo As Object, ByVal empleadoID As Integer) As String
            Dim q As New consulta
            ' Filters by the loan's employee alone.
            Return ingresosPorDia("Cobrados por " & nombre, rango(desde, hasta), entre(q, "c.FechaCobro", desde, hasta) & porEmpleado(q, empleadoID), q)
        End Function

        ''' <summary>What came in by kind of charge.</summary>
        Public Function IngresosGenerales(ByVal desde As Date, ByVal hasta As Date) As String
            Dim q As New consulta
            ' conceptoSQL is moved from alias v to the cobros alias c. Rows come by kind, highest
            ' TipoDeCuota first, with no role filter.
            Return emitir("Relación de Ingresos", rango(desde, hasta), cobrosSQL & "SELECT " & conceptoSQL.Replace("v.", "c.") & " AS ""Concepto"", COUNT(*) AS ""Cargos"", SUM(c.Cobrado) AS ""Monto""" &
                          desdeCobrosSQL & entre(q, "c.FechaCobro", desde, hasta) & " GROUP BY c.TipoDeCuota ORDER BY c.TipoDeCuota DESC", q)
        End Function

        ''' <summary>The charges falling due in the range: what each earns, what is already paid and what is pending.</summary>
        Public Function IngresosGanados(ByVal desde As Date, ByVal hasta As Date, ByVal oficinaID As Object, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Charges due in the range, as they stood at its end.
            Return desgloseDeCargos("Pagos Cobrables", rango(desde, hasta), entre(q, "v.Fecha", desde, hasta) & porCargo(q, cargo, empleadoID), q, hasta)
        End Function
#End Region

#Region "Préstamos (R2, R3)"
        Public Function prestamosGestionados(ByVal desde As Date, ByVal hasta As Date, ByVal oficinaID As Object, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Loans made in the range, with balances at its end.
            Return desgloseDePrestamos("Préstamos Gestionados", rango(desde, hasta), entre(q, "p.Fecha", desde, hasta) & porCargo(q, cargo, empleadoID), q, hasta)
        End Function

        Public Function prestamosSaldados(ByVal desde As Date, ByVal hasta As Date, ByVal oficinaID As Object, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Loans settled in the range, with balances at its end.
            Return desgloseDePrestamos("Préstamos Saldados", rango(desde, hasta), entre(q, "p.FechaSaldado", desde, hasta) & porCargo(q, cargo, empleadoID), q, hasta)
        End Function

        Public Function DesgloseDePrestamosActivos(ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Active loans, with currentDate as the cut.
            Return desgloseDePrestamos("Préstamos Activos", "Al " & currentDate.ToShortDateString, " AND p.Etapa = " & q.p(CInt(etapaDePrestamo.Activo)) & porCargo(q, cargo, empleadoID), q, currentDate)
        End Function

        Public Function DesgloseDePrestamosActivosSucursal(ByVal sucursal As String) As String
            Dim q As New consulta
            Return desgloseDePrestamos("Préstamos Activos de la Sucursal " & sucursal, "Al " & currentDate.ToShortDateString, " AND p.Etapa = " & q.p(CInt(etapaDePrestamo.Activo)) & porSucursal(q, sucursal), q, currentDate)
        End Function

        Public Function DesgloseDePrestamosActivosPorEmpleado(ByVal nombre As String, ByVal empleadoID As Integer) As String
            Dim q As New consulta
            Return desgloseDePrestamos("Préstamos Activos de " & nombre, "Al " & currentDate.ToShortDateString, " AND p.Etapa = " & q.p(CInt(etapaDePrestamo.Activo)) & porEmpleado(q, empleadoID), q, currentDate)
        End Function

        Private Function activosEn(ByVal q As consulta, ByVal desde As Date, ByVal hasta As Date) As String
            ' Active loans made in the range. The stage value is added before the two range
            ' values.
            Return " AND p.Etapa = " & q.p(CInt(etapaDePrestamo.Activo)) & entre(q, "p.Fecha", desde, hasta)
        End Function

        Public Function DesgloseDePrestamosGestionados(ByVal desde As Date, ByVal hasta As Date, ByVal oficinaID As Object, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Active loans made in the range, limited to what the role may see.
            Return desgloseDePrestamos("Préstamos Activos", rango(desde, hasta), activosEn(q, desde, hasta) & porCargo(q, cargo, empleadoID), q, hasta)
        End Function

        Public Function DesgloseDePrestamosSucursal(ByVal desde As Date, ByVal hasta As Date, ByVal sucursal As String, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' The same for one office, with the role filter too.
            Return desgloseDePrestamos("Préstamos Activos de la Sucursal " & sucursal, rango(desde, hasta), activosEn(q, desde, hasta) & porSucursal(q, sucursal) & porCargo(q, cargo, empleadoID), q, hasta)
        End Function

        Public Function DesgloseDePrestamosPorEmpleado(ByVal desde As Date, ByVal hasta As Date, ByVal nombre As String, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' The same for the loans of one employee.
            Return desgloseDePrestamos("Préstamos Activos de " & nombre, rango(desde, hasta), activosEn(q, desde, hasta) & porEmpleado(q, empleadoID), q, hasta)
        End Function

        Public Function DesgloseDePrestamosSaldados(ByVal desde As Date, ByVal hasta As Date, ByVal oficinaID As Object, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Loans settled in the range, limited to what the role may see.
            Return desgloseDePrestamos("Préstamos Saldados", rango(desde, hasta), entre(q, "p.FechaSaldado", desde, hasta) & porCargo(q, cargo, empleadoID), q, hasta)
        End Function

        Public Function DesgloseDePrestamosSaldadosSucursal(ByVal desde As Date, ByVal hasta As Date, ByVal sucursal As String, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' The same for one office.
            Return desgloseDePrestamos("Préstamos Saldados de la Sucursal " & sucursal, rango(desde, hasta), entre(q, "p.FechaSaldado", desde, hasta) & porSucursal(q, sucursal) & porCargo(q, cargo, empleadoID), q, hasta)
        End Function

        Public Function DesgloseDePrestamosSaldadosPorEmpleado(ByVal desde As Date, ByVal hasta As Date, ByVal nombre As String, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' The same for the loans of one employee.
            Return desgloseDePrestamos("Préstamos Saldados de " & nombre, rango(desde, hasta), entre(q, "p.FechaSaldado", desde, hasta) & porEmpleado(q, empleadoID), q, hasta)
        End Function

        Public Function DesgloseDePrestamos(ByVal desde As Date, ByVal hasta As Date, ByVal oficinaID As Object, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Every loan made in the range, whatever its stage.
            Return desgloseDePrestamos("Todos los Préstamos", rango(desde, hasta), entre(q, "p.Fecha", desde, hasta) & porCargo(q, cargo, empleadoID), q, hasta)
        End Function

        Public Function DesgloseDePrestamosSucursalTodos(ByVal desde As Date, ByVal hasta As Date, ByVal sucursal As String, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' The same for one office.
            Return desgloseDePrestamos("Todos los Préstamos de la Sucursal " & sucursal, rango(desde, hasta), entre(q, "p.Fecha", desde, hasta) & porSucursal(q, sucursal) & porCargo(q, cargo, empleadoID), q, hasta)
        End Function

        Public Function DesgloseDeTodosPrestamosPorEmpleado(ByVal desde As Date, ByVal hasta As Date, ByVal nombre As String, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' The same for the loans of one employee.
            Return desgloseDePrestamos("Todos los Préstamos de " & nombre, rango(desde, hasta), entre(q, "p.Fecha", desde, hasta) & porEmpleado(q, empleadoID), q, hasta)
        End Function

        ''' <summary>The loans standing at the cut (made by then and not settled before it), with their balances at the cut.</summary>
        Private Function alCorte(ByVal q As consulta, ByVal corte As Date) As String
            ' One parameter, the start of the day after the cut, serves both tests: loans made by
            ' the end of the cut day and not settled by then. A loan settled during the cut day
            ' itself is left out.
            Dim dia As String = q.p(corte.Date.AddDays(1))
            Return " AND p.Fecha < " & dia & " AND (p.FechaSaldado IS NULL OR p.FechaSaldado >= " & dia & ")"
        End Function

        Public Function reporteDesglosePrestamosAlCorte(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal tipo As reportesDeCobros, ByVal cuenta As TipoDeCuenta,
                                                        Optional ByVal a1 As Object = Nothing, Optional ByVal a2 As Object = Nothing) As String
            Dim q As New consulta
            ' The loans standing at hasta, with balances at that cut.
            Return desgloseDePrestamos("Préstamos Al Corte", "Al " & hasta.ToShortDateString, alCorte(q, hasta) & porCargo(q, cargo, empleadoID), q, hasta)
        End Function

        Public Function reporteDesgloseBalancesAlCorte(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal tipo As reportesDeCobros, ByVal cuenta As TipoDeCuenta,
                                                       Optional ByVal a1 As Object = Nothing, Optional ByVal a2 As Object = Nothing) As String
            Dim q As New consulta
            ' The same loans and figures as the report above, under another title.
            Return desgloseDePrestamos("Saldos Corrientes", "Al " & hasta.ToShortDateString, alCorte(q, hasta) & porCargo(q, cargo, empleadoID), q, hasta)
        End Function

        ''' <summary>The active loans that have overdue installments today.</summary>
        Public Function prestamosAtrasadosReport() As String
            Dim q As New consulta
            ' s.vencido comes from the subquery in desgloseDePrestamos. A loan without
            ' installments has null there and so fails the test.
            Return desgloseDePrestamos("Préstamos Atrasados", "Al " & currentDate.ToShortDateString, " AND p.Etapa = " & q.p(CInt(etapaDePrestamo.Activo)) & " AND s.vencido > 0" & porCargo(q, PTent.oConfig.curEmpleadoCargo, PTent.oConfig.curEmpleadoID), q, currentDate)
        End Function
#End Region

#Region "Cobros (R4, R5)"
        Public Function DesgloseDeCobros(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Collections of the range, per receipt.
            Return desgloseDeCobros("Desglose de Cobros", rango(desde, hasta), entre(q, "c.FechaCobro", desde, hasta) & porCargo(q, cargo, empleadoID), q, False)
        End Function

        Public Function DesgloseDeCobros(ByVal desde As Date, ByVal hasta As Date, ByVal sucursal As String, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' The same for one office.
            Return desgloseDeCobros("Desglose de Cobros de la Sucursal " & sucursal, rango(desde, hasta), entre(q, "c.FechaCobro", desde, hasta) & porSucursal(q, sucursal) & porCargo(q, cargo, empleadoID), q, False)
        End Function

        Public Function DesgloseDeCobrosporEmpleado(ByVal desde As Date, ByVal hasta As Date, ByVal nombre As String, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' The same for the loans of one employee.
            Return desgloseDeCobros("Desglose de Cobros de " & nombre, rango(desde, hasta), entre(q, "c.FechaCobro", desde, hasta) & porEmpleado(q, empleadoID), q, False)
        End Function

        Public Function DesgloseDeCobrosenPrestamos(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Collections of the range, per loan.
            Return desgloseDeCobros("Desglose de Cobros por Préstamos", rango(desde, hasta), entre(q, "c.FechaCobro", desde, hasta) & porCargo(q, cargo, empleadoID), q, True)
        End Function

        Public Function DesgloseDeCobrosPorPrestamos(ByVal desde As Date, ByVal hasta As Date, ByVal sucursal As String, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Per loan, for one office.
            Return desgloseDeCobros("Desglose de Cobros por Préstamos de la Sucursal " & sucursal, rango(desde, hasta), entre(q, "c.FechaCobro", desde, hasta) & porSucursal(q, sucursal) & porCargo(q, cargo, empleadoID), q, True)
        End Function

        Public Function DesgloseDeCobrosporEmpleadoPorPrestamos(ByVal desde As Date, ByVal hasta As Date, ByVal nombre As String, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Per loan, for the loans of one employee.
            Return desgloseDeCobros("Desglose de Cobros por Préstamos de " & nombre, rango(desde, hasta), entre(q, "c.FechaCobro", desde, hasta) & porEmpleado(q, empleadoID), q, True)
        End Function

        Public Function DesgloseDeCobrosExcel(ByVal desde As Date, ByVal hasta As Date) As String
            Dim q As New consulta
            ' Every collection of the range, per receipt, as a workbook, with no role filter.
            Return desgloseDeCobros("Desglose de Cobros", rango(desde, hasta), entre(q, "c.FechaCobro", desde, hasta), q, False, True)
        End Function

        Public Function reporteDesgloseIngresosAlCorte(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal tipo As reportesDeCobros, ByVal cuenta As TipoDeCuenta,
                                                       Optional ByVal a1 As Object = Nothing, Optional ByVal a2 As Object = Nothing) As String
            Dim q As New consulta
            ' Collections of the range, per loan.
            Return desgloseDeCobros("Ingresos Al Corte", rango(desde, hasta), entre(q, "c.FechaCobro", desde, hasta) & porCargo(q, cargo, empleadoID), q, True)
        End Function

        ''' <summary>Voided collections: the lines of the voided receipts (anularRecibo puts their charges back to pending), full payments and payments on account alike.</summary>
        Public Function DesgloseDeCobrosAnulados(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Voided receipts are read from recibos in state Inhabilitado. Their TipoDeCobro is
            ' renamed TipoDeCuota and the table aliased v, so conceptoSQL can label them. Each
            ' line shows the receipt's full amount.
            Dim sql As String = "WITH anulados AS (SELECT PrestamoID, Recibo, Fecha, TipoDeCobro AS TipoDeCuota, Monto FROM recibos WHERE Estado = " & q.p(CInt(estados.Inhabilitado)) & ") " &
                "SELECT v.Recibo AS ""Recibo"", v.Fecha::date AS ""Fecha"", p.PrestamoID AS ""Préstamo"", " & clienteSQL & " AS ""Cliente"", " & conceptoSQL & " AS ""Concepto"", v.Monto AS ""Monto"" " &
                "FROM anulados v JOIN prestamos p ON p.PrestamoID = v.PrestamoID" & unirSQL & "WHERE TRUE" & entre(q, "v.Fecha", desde, hasta) & porCargo(q, cargo, empleadoID) & " ORDER BY 2, 1"
            Return emitir("Cobros Anulados", rango(desde, hasta), sql, q)
        End Function

        ''' <summary>All that was collected on a client's loans (only the active ones when asked).</summary>
        Public Function DesgloseDeCobrosPorCliente(ByVal clienteID As Object, ByVal activos As Boolean) As String
            Dim q As New consulta
            ' When no name is found, Convert.ToString gives empty text and the title reads just
            ' "Cobros de ".
            Dim nombre As Object = accesoDatos.escalar("SELECT TRIM(Nombres || ' ' || Apellidos) FROM clientes WHERE ClienteID = @p0", CInt(clienteID))
            ' Every collection on the client's loans, with no date range.
            Dim filtro As String = " AND p.ClienteID = " & q.p(CInt(clienteID)) & If(activos, " AND p.Etapa = " & q.p(CInt(etapaDePrestamo.Activo)), "")
            Return desgloseDeCobros("Cobros de " & Convert.ToString(nombre), If(activos, "Préstamos activos", "Todos los préstamos"), filtro, q, False)
        End Function

        ''' <summary>Collections in the range by client, as a workbook.</summary>
        Public Function DesgloseEnExcel(ByVal desde As Date, ByVal hasta As Date) As String
            Dim q As New consulta
            ' Per client, as a workbook, with no role filter.
            Return emitir("Cobros por Clientes", rango(desde, hasta), cobrosSQL & "SELECT cl.Identificacion AS ""Identificación"", " & clienteSQL & " AS ""Cliente"", COUNT(DISTINCT c.Recibo) AS ""Recibos"", " & montosCobradosSQL &
                          desdeCobrosSQL & entre(q, "c.FechaCobro", desde, hasta) & " GROUP BY p.ClienteID, cl.Identificacion, cl.Nombres, cl.Apellidos ORDER BY 2", q, True)
        End Function
#End Region

#Region "Desgloses Excel (R6)"
        Public Function reporteDesgloseSaldosCorrientes(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal tipo As reportesDeCobros, ByVal cuenta As TipoDeCuenta,
                                                        Optional ByVal a1 As Object = Nothing, Optional ByVal a2 As Object = Nothing) As String
            Dim q As New consulta
            ' Every charge unpaid at the end of hasta, whatever its due date.
            Return desgloseDeCargos("Saldos Corrientes Por Pagos", "Al " & hasta.ToShortDateString, " AND NOT {pagada}" & porCargo(q, cargo, empleadoID), q, hasta, True)
        End Function

        Public Function ReporteDesgloseSeleccionado(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal tipo As reportesDeCobros, ByVal cuenta As TipoDeCuenta,
                                                    Optional ByVal a1 As Object = Nothing, Optional ByVal a2 As Object = Nothing) As String
            Dim q As New consulta
            ' Charges due in the range, as they stood at its end.
            Return desgloseDeCargos("Saldos Al Corte Por Pagos", rango(desde, hasta), entre(q, "v.Fecha", desde, hasta) & porCargo(q, cargo, empleadoID), q, hasta, True)
        End Function

        Public Function ReporteSaldosCorrientesHasta(ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            Return desgloseDePrestamos("Saldos Corrientes Hasta", "Al " & hasta.ToShortDateString, alCorte(q, hasta) & porCargo(q, cargo, empleadoID), q, hasta, True)
        End Function

        Public Function ReporteDesgloseProyectado(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Charges due in the range and not paid now. Paid, received and pending are taken at
            ' the start of the range.
            Return desgloseDeCargos("Saldos Proyectados Por Pagos", rango(desde, hasta), entre(q, "v.Fecha", desde, hasta) & " AND v.Estado <> 1" & porCargo(q, cargo, empleadoID), q, desde, True)
        End Function

        Public Function reporteDesgloseAcumulados(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' The same loans and figures as Saldos Corrientes Hasta, as a workbook.
            Return desgloseDePrestamos("Saldos Acumulados Al Corte", "Al " & hasta.ToShortDateString, alCorte(q, hasta) & porCargo(q, cargo, empleadoID), q, hasta, True)
        End Function

        ''' <summary>The late fees incurred up to the cut and still pending at it.</summary>
        Public Function reporteMontosIncurriblesAlCorte(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Late fees (13) due in the range and unpaid at the end of hasta.
            Return desgloseDeCargos("Montos Incurribles Al Corte", rango(desde, hasta), " AND v.TipoDeCuota = 13" & entre(q, "v.Fecha", desde, hasta) & " AND NOT {pagada}" & porCargo(q, cargo, empleadoID), q, hasta, True)
        End Function

        Public Function ReporteDeCarteraHasta(ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal a1 As Object, ByVal a2 As Object) As String
            Dim q As New consulta
            ' The loans standing at hasta, as a workbook.
            Return desgloseDePrestamos("Reporte De Cartera", "Al " & hasta.ToShortDateString, alCorte(q, hasta) & porCargo(q, cargo, empleadoID), q, hasta, True)
        End Function
#End Region

#Region "Perfiles y garantías (R7)"
        ''' <summary>
        ''' Per loan, the overdue installments due from desde up to the start of hasta's day. hasta
        ''' itself is excluded, unlike in entre.
        ''' </summary>
        Private Function perfiles(ByVal titulo As String, ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal conCapital As Boolean) As String
            Dim q As New consulta
            ' recibido and resto are built once and reused, so their single parameter serves every
            ' place they appear.
            Dim recibido As String = recibidoAl(q, "FALSE")
            Dim resto As String = capitalRestoDe(recibido)
            ' Capital pendiente reads all of the loan's unpaid installments, whatever their due
            ' date, in a subquery whose own alias v hides the outer one.
            Dim capital As String = If(conCapital, ", SUM" & resto & " AS ""Capital atrasado"", (SELECT COALESCE(SUM" & resto & ", 0) FROM pagos_view v WHERE v.PrestamoID = p.PrestamoID " &
                                       "AND v.TipoDeCuota = 12 AND v.Estado NOT IN (1, 2)) AS ""Capital pendiente""", "")
            ' Días de atraso is the longest delay in the group: hasta's day less the oldest due
            ' day.
            Dim sql As String = "SELECT " & clienteSQL & " AS ""Cliente"", cl.Identificacion AS ""Identificación"", cl.Telefono AS ""Teléfono"", p.PrestamoID AS ""Préstamo"", " &
                "COUNT(*) AS ""Cuotas atrasadas"", SUM" & restoDe(recibido) & " AS ""Monto atrasado""" & capital & ", MAX(CAST(" & q.p(hasta.Date) & " AS date) - v.Fecha::date) AS ""Días de atraso"" " &
                "FROM pagos_view v JOIN prestamos p ON p.PrestamoID = v.PrestamoID" & unirSQL & "WHERE v.TipoDeCuota = 12 AND v.Estado NOT IN (1, 2) AND v.Fecha >= " & q.p(desde.Date) &
                " AND v.Fecha < " & q.p(hasta.Date) & porCargo(q, cargo, empleadoID) & " GROUP BY p.PrestamoID, cl.Nombres, cl.Apellidos, cl.Identificacion, cl.Telefono ORDER BY 1, 4"
            Return emitir(titulo, rango(desde, hasta), sql, q, True)
        End Function

        Public Function relacionDePerfiles(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            ' Without the capital columns.
            Return perfiles("Relación de Perfiles y Atrasos", desde, hasta, cargo, empleadoID, False)
        End Function

        Public Function relacionDePerfilesyCapital(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            ' With the overdue and pending capital columns.
            Return perfiles("Relación de Perfiles y Capital", desde, hasta, cargo, empleadoID, True)
        End Function

        ''' <summary>The installment values of the active loans: how many, paid and pending (what is left of them).</summary>
        Public Function reporteRelacionValoresDeCuotas() As String
            Dim q As New consulta
            ' Pagadas counts cuotas rows in state 1. Pendiente is what is left of the unpaid
            ' installments after payments on account.
            Dim sql As String = "SELECT p.PrestamoID AS ""Préstamo"", " & clienteSQL & " AS ""Cliente"", p.CantidadDeCuotas AS ""Cuotas"", COALESCE(p.MontoPorPagos, 0) AS ""Valor de cuota"", " &
                "(SELECT COUNT(*) FROM cuotas WHERE cuotas.PrestamoID = p.PrestamoID AND Estado = 1) AS ""Pagadas"", " &
                "(SELECT COALESCE(SUM" & restoDe(recibidoAl(q, "FALSE")) & ", 0) FROM pagos_view v WHERE v.PrestamoID = p.PrestamoID AND v.TipoDeCuota = 12 AND v.Estado NOT IN (1, 2)) AS ""Pendiente"" " &
                "FROM prestamos p" & unirSQL & "WHERE p.Etapa = " & q.p(CInt(etapaDePrestamo.Activo)) & porCargo(q, PTent.oConfig.curEmpleadoCargo, PTent.oConfig.curEmpleadoID) & " ORDER BY 1"
            Return emitir("Relación de Valores De Cuotas", "Al " & currentDate.ToShortDateString, sql, q, True)
        End Function

        ''' <summary>The guarantees of the clients with active loans (of one branch when asked).</summary>
        Public Function reporteDesgloseGarantiasCorrientes(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal tipo As reportesDeCobros, ByVal cuenta As TipoDeCuenta,
                                                           Optional ByVal sucursalID As Object = Nothing, Optional ByVal a2 As Object = Nothing) As String
            Dim q As New consulta
            ' The office filter applies only to the PorSucursal kind, and sucursalID is read by
            ' Val as in porSucursal.
            Dim filtro As String = If(tipo = reportesDeCobros.PorSucursal, porSucursal(q, sucursalID), "") & porCargo(q, cargo, empleadoID)
            ' Guarantees join by client, so a client with two active loans shows each guarantee
            ' under both of them.
            Dim sql As String = "SELECT " & clienteSQL & " AS ""Cliente"", p.PrestamoID AS ""Préstamo"", g.Articulo AS ""Artículo"", g.Descripcion AS ""Descripción"", g.Cantidad AS ""Cantidad"", " &
                "g.Cantidad * g.ValorUnidad AS ""Valor"" FROM garantias g JOIN prestamos p ON p.ClienteID = g.ClienteID" & unirSQL &
                "WHERE p.Etapa = " & q.p(CInt(etapaDePrestamo.Activo)) & filtro & " ORDER BY 1, 2, 3"
            Return emitir("Garantías" & If(tipo = reportesDeCobros.PorSucursal, " de la Sucursal " & Convert.ToString(sucursalID), ""), "Al " & hasta.ToShortDateString, sql, q)
        End Function

        ''' <summary>Per client with active loans made since the date: what is left of the installments, overdue and guaranteed.</summary>
        Public Function relacionDePerfilesGarantias(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal tipo As reportesDeCobros, ByVal cuenta As TipoDeCuenta,
                                                    Optional ByVal a1 As Object = Nothing, Optional ByVal a2 As Object = Nothing) As String
            Dim q As New consulta
            ' hoy is added first so it takes the lowest number. hasta is the cut for overdue
            ' amounts.
            Dim hoy As String = q.p(hasta.Date)
            ' What is left of the loan's unpaid installments. The Vencido column appends a
            ' due-date test to this same subquery's WHERE.
            Dim cuotas As String = "SELECT COALESCE(SUM" & restoDe(recibidoAl(q, "FALSE")) & ", 0) FROM pagos_view v WHERE v.PrestamoID = p.PrestamoID AND v.TipoDeCuota = 12 AND v.Estado NOT IN (1, 2)"
            ' COUNT(*) counts the client's active loans made since desde, and each sum adds their
            ' per-loan subqueries.
            Dim sql As String = "SELECT " & clienteSQL & " AS ""Cliente"", cl.Identificacion AS ""Identificación"", COUNT(*) AS ""Préstamos"", " &
                "SUM((" & cuotas & ")) AS ""Balance"", SUM((" & cuotas & " AND v.Fecha < " & hoy & ")) AS ""Vencido"", " &
                "(SELECT COALESCE(SUM(Cantidad * ValorUnidad), 0) FROM garantias WHERE garantias.ClienteID = p.ClienteID) AS ""Garantías"" " &
                "FROM prestamos p" & unirSQL & "WHERE p.Etapa = " & q.p(CInt(etapaDePrestamo.Activo)) & " AND p.Fecha >= " & q.p(desde.Date) & porCargo(q, cargo, empleadoID) &
                " GROUP BY p.ClienteID, cl.Nombres, cl.Apellidos, cl.Identificacion ORDER BY 1"
            Return emitir("Perfiles y Garantías", rango(desde, hasta), sql, q)
        End Function
#End Region

#Region "Nóminas, fiscales y cartera (R8)"
        Public Function reporteQPLayoutSistemaNominas(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Charges due from desde through the end of hasta, as a workbook.
            Return hojaDeNomina("QP Layout Sistema Nominas", rango(desde, hasta), " AND v.Fecha >= " & q.p(desde.Date) & porCargo(q, cargo, empleadoID), q, hasta.Date.AddDays(1), True)
        End Function

        ''' <summary>The quarter holding the date: what each loan paid in it.</summary>
        Public Function reporteTrimestralPR(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal tipo As reportesDeCobros, ByVal cuenta As TipoDeCuenta,
                                            Optional ByVal a1 As Object = Nothing, Optional ByVal a2 As Object = Nothing) As String
            Dim q As New consulta
            ' The quarter is taken from hasta. Month 8 gives (7 \ 3) * 3 + 1 = 7 as its first
            ' month, and fin is the last day of month 9.
            Dim inicio As New Date(hasta.Year, ((hasta.Month - 1) \ 3) * 3 + 1, 1)
            Dim fin As Date = inicio.AddMonths(3).AddDays(-1)
            Return desgloseDeCobros("Informe Trimestral", rango(inicio, fin), entre(q, "c.FechaCobro", inicio, fin) & porCargo(q, cargo, empleadoID), q, True, True)
        End Function

        ''' <summary>The taxable income of the range by month: interest, late fees and taxes collected.</summary>
        Public Function ReporteFiscalTrimestral(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal tipo As reportesDeCobros, ByVal cuenta As TipoDeCuenta,
                                                Optional ByVal a1 As Object = Nothing, Optional ByVal a2 As Object = Nothing) As String
            Dim q As New consulta
            ' Per calendar month of collection, written as YYYY-MM.
            Return emitir("Reporte Trimestral SAR", rango(desde, hasta), cobrosSQL & "SELECT to_char(c.FechaCobro, 'YYYY-MM') AS ""Mes"", COUNT(DISTINCT c.Recibo) AS ""Recibos"", " & montosCobradosSQL &
                          desdeCobrosSQL & entre(q, "c.FechaCobro", desde, hasta) & porCargo(q, cargo, empleadoID) & " GROUP BY 1 ORDER BY 1", q)
        End Function

        ''' <summary>Each receipt of the range with the client's identification, its interest and taxes.</summary>
        Public Function ReporteFiscalSAR(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal tipo As reportesDeCobros, ByVal cuenta As TipoDeCuenta,
                                         Optional ByVal a1 As Object = Nothing, Optional ByVal a2 As Object = Nothing) As String
            Dim q As New consulta
            ' Per receipt: interest is an installment's collection less its capital, and taxes are
            ' kind 15.
            Return emitir("Reporte SAR", rango(desde, hasta), cobrosSQL & "SELECT c.Recibo AS ""Recibo"", MIN(c.FechaCobro)::date AS ""Fecha"", cl.Identificacion AS ""Identificación"", " & clienteSQL & " AS ""Cliente"", " &
                          "SUM(CASE WHEN c.TipoDeCuota = 12 THEN c.Cobrado - c.Capital ELSE 0 END) AS ""Interés"", SUM(CASE WHEN c.TipoDeCuota = 15 THEN c.Cobrado ELSE 0 END) AS ""Impuestos"", SUM(c.Cobrado) AS ""Total""" &
                          desdeCobrosSQL & entre(q, "c.FechaCobro", desde, hasta) & porCargo(q, cargo, empleadoID) & " GROUP BY c.Recibo, cl.Identificacion, cl.Nombres, cl.Apellidos ORDER BY 2, 1", q)
        End Function

        ''' <summary>The loans made in the range, with what they had collected and owed at its end, as a workbook.</summary>
        Public Function ReporteRecapitulationOfContracts(ByVal desde As Date, ByVal hasta As Date) As String
            Dim q As New consulta
            ' Loans made in the range, limited to what the signed-in role may see.
            Return desgloseDePrestamos("Recapitulation of Contracts", rango(desde, hasta), entre(q, "p.Fecha", desde, hasta) & porCargo(q, PTent.oConfig.curEmpleadoCargo, PTent.oConfig.curEmpleadoID), q, hasta, True)
        End Function
#End Region

#Region "Cambio de moneda (R9)"
        Private Function cambiosDeMoneda(ByVal titulo As String, ByVal desde As Date, ByVal hasta As Date, ByVal filtro As String, ByVal q As consulta) As String
            ' Voided exchanges are left out; Tasa is cast to float8.
            Dim sql As String = "SELECT c.Fecha::date AS ""Fecha"", m.Nombre AS ""Moneda"", c.Monto AS ""Monto"", c.Tasa::float8 AS ""Tasa"", c.Equivalente AS ""Equivalente"", " & encargadoSQL & " AS ""Empleado"" " &
                "FROM cambios_de_monedas c JOIN monedas m ON m.MonedaID = c.MonedaID LEFT JOIN empleados e ON e.EmpleadoID = c.EmpleadoID WHERE NOT c.Anulado" & entre(q, "c.Fecha", desde, hasta) & filtro & " ORDER BY c.Fecha, c.CambioID"
            Return emitir(titulo, rango(desde, hasta), sql, q)
        End Function

        Public Function DesgloseDeCambioDeMonedaGeneral(ByVal desde As Date, ByVal hasta As Date) As String
            ' There is no filter, so a fresh consulta holds only the range values.
            Return cambiosDeMoneda("Desglose Cambio de Moneda", desde, hasta, "", New consulta)
        End Function

        Public Function DesgloseDeCambioDeMonedaSucursal(ByVal desde As Date, ByVal hasta As Date, ByVal sucursalID As Short) As String
            Dim q As New consulta
            ' Filters by the office of the employee who made the exchange.
            Return cambiosDeMoneda("Desglose Cambio de Moneda de la Sucursal " & sucursalID, desde, hasta, " AND e.OficinaID = " & q.p(CInt(sucursalID)), q)
        End Function

        Public Function DesgloseDeCambioDeMonedaEmpleado(ByVal desde As Date, ByVal hasta As Date, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Filters by the employee who made the exchange.
            Return cambiosDeMoneda("Desglose Cambio de Moneda por Empleado", desde, hasta, " AND c.EmpleadoID = " & q.p(CInt(empleadoID)), q)
        End Function
#End Region

#Region "Contabilidad (R10)"
        Private Function entradas(ByVal titulo As String, ByVal desde As Date, ByVal hasta As Date, ByVal excel As Boolean) As String
            Dim q As New consulta
            ' Lines are ordered by entry and, within one entry, by credit amount, then account
            ' code.
            Dim sql As String = "SELECT en.Fecha::date AS ""Fecha"", en.EntradaID AS ""Entrada"", en.Descripcion AS ""Descripción"", cu.Codigo AS ""Cuenta"", cu.Nombre AS ""Nombre"", " &
                "l.Debito AS ""Débito"", l.Credito AS ""Crédito"" FROM entradas en JOIN entradas_lineas l ON l.EntradaID = en.EntradaID JOIN cuentas cu ON cu.CuentaID = l.CuentaID " &
                "WHERE TRUE" & entre(q, "en.Fecha", desde, hasta) & " ORDER BY en.Fecha, en.EntradaID, l.Credito, cu.Codigo"
            Return emitir(titulo, rango(desde, hasta), sql, q, excel)
        End Function

        Public Function ReportesContabilidadImpresionDeEntradas(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            ' The entries of the range, as a page.
            Return entradas("Entradas Desglosadas", desde, hasta, False)
        End Function

        Public Function ReportesDeEntradasScript(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            ' The same entries, as a workbook.
            Return entradas("Entradas Automatizables", desde, hasta, True)
        End Function

        Public Function ReportesContabilidadImpresionDeCatalogoDeCuentas(ByVal cargo As Object, ByVal empleadoID As Object) As String
            ' Every account, with no date or role filter.
            Return emitir("Catálogo de Cuentas", "Al " & currentDate.ToShortDateString, "SELECT Codigo AS ""Cuenta"", Nombre AS ""Nombre"" FROM cuentas ORDER BY Codigo", New consulta)
        End Function

        ''' <summary>Debits and credits of each account over the entries chosen, with the balance (debit less credit).</summary>
        Private Function cuentasConMovimientos(ByVal titulo As String, ByVal alcance As String, ByVal filtro As String, ByVal q As consulta) As String
            ' The inner joins leave out accounts without lines in the chosen entries. Balance is
            ' debit less credit.
            Dim sql As String = "SELECT cu.Codigo AS ""Cuenta"", cu.Nombre AS ""Nombre"", COALESCE(SUM(l.Debito), 0) AS ""Débitos"", COALESCE(SUM(l.Credito), 0) AS ""Créditos"", " &
                "COALESCE(SUM(l.Debito - l.Credito), 0) AS ""Balance"" FROM cuentas cu JOIN entradas_lineas l ON l.CuentaID = cu.CuentaID JOIN entradas en ON en.EntradaID = l.EntradaID " &
                "WHERE TRUE" & filtro & " GROUP BY cu.Codigo, cu.Nombre ORDER BY cu.Codigo"
            Return emitir(titulo, alcance, sql, q)
        End Function

        Public Function ReporteDeCuentaConBalance(ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal a1 As Object, ByVal a2 As Object) As String
            Dim q As New consulta
            ' All entries up to the end of hasta.
            Return cuentasConMovimientos("Catálogo de Balances", "Hasta " & hasta.ToShortDateString, " AND en.Fecha < " & q.p(hasta.Date.AddDays(1)), q)
        End Function

        Public Function ReporteDeTransaccionesResumidas(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' The entries of the range only.
            Return cuentasConMovimientos("Transacciones Resumidas", rango(desde, hasta), entre(q, "en.Fecha", desde, hasta), q)
        End Function

        ''' <summary>Income (accounts 4…) less expenses (accounts 5… and 6…) up to the date; the total is the result.</summary>
        Public Function ReporteEstadoDeResultadoHasta(ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object, ByVal a1 As Object, ByVal a2 As Object) As String
            Dim q As New consulta
            ' Every account, income or expense, is summed as credit less debit. An income account
            ' with 1000 credited shows 1000 and an expense with 400 debited shows -400, so their
            ' sum, 600, is the result.
            Dim sql As String = "SELECT CASE WHEN cu.Codigo LIKE '4%' THEN 'Ingresos' ELSE 'Gastos' END AS ""Tipo"", cu.Codigo AS ""Cuenta"", cu.Nombre AS ""Nombre"", " &
                "SUM(l.Credito - l.Debito) AS ""Monto"" FROM cuentas cu JOIN entradas_lineas l ON l.CuentaID = cu.CuentaID " &
                "JOIN entradas en ON en.EntradaID = l.EntradaID WHERE (cu.Codigo LIKE '4%' OR cu.Codigo LIKE '5%' OR cu.Codigo LIKE '6%') AND en.Fecha < " & q.p(hasta.Date.AddDays(1)) &
                " GROUP BY cu.Codigo, cu.Nombre ORDER BY cu.Codigo"
            Return emitir("Estado De Resultados", "Hasta " & hasta.ToShortDateString, sql, q)
        End Function
#End Region

#Region "Costos (R11) e índices (R13)"
        Public Function DesgloseDeCostos(ByVal desde As Date, ByVal hasta As Date, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Costs in state 1 count as collected. State 2 is left out, and any other state is
            ' pending.
            Dim sql As String = "SELECT k.Fecha::date AS ""Fecha"", p.PrestamoID AS ""Préstamo"", " & clienteSQL & " AS ""Cliente"", k.TipoDeCosto AS ""Tipo"", k.Costo AS ""Costo"", " &
                "CASE WHEN k.Estado = 1 THEN k.Costo ELSE 0 END AS ""Cobrado"", CASE WHEN k.Estado = 1 THEN 0 ELSE k.Costo END AS ""Pendiente"" " &
                "FROM costos_legales k JOIN prestamos p ON p.PrestamoID = k.PrestamoID" & unirSQL & "WHERE k.Estado <> 2" & entre(q, "k.Fecha", desde, hasta) & porCargo(q, cargo, empleadoID) & " ORDER BY 1, 2"
            Return emitir("Desglose de Costos y Gastos", rango(desde, hasta), sql, q)
        End Function

        ''' <summary>Per loan officer: the installments due in the range, what was paid by its due date and that share.</summary>
        Public Function indiceDeEficienciaReport(ByVal desde As Date, ByVal hasta As Date, ByVal oficinaID As Object, ByVal cargo As Object, ByVal empleadoID As Object) As String
            Dim q As New consulta
            ' Per loan officer, grouped by the loan's EmpleadoID: the installments due in the
            ' range, where one paid no later than its due day counts as on time. On time 750 out
            ' of 1000 gives 75.00. NULLIF gives a null share when the amounts sum to zero.
            Dim sql As String = "SELECT " & encargadoSQL & " AS ""Encargado"", COUNT(*) AS ""Cuotas"", SUM(v.Monto) AS ""Monto"", " &
                "SUM(CASE WHEN v.Estado = 1 AND v.FechaSaldada::date <= v.Fecha::date THEN v.Monto ELSE 0 END) AS ""Cobrado a tiempo"", " &
                "ROUND(100 * SUM(CASE WHEN v.Estado = 1 AND v.FechaSaldada::date <= v.Fecha::date THEN v.Monto ELSE 0 END) / NULLIF(SUM(v.Monto), 0), 2)::float8 AS ""Eficiencia %"" " &
                "FROM pagos_view v JOIN prestamos p ON p.PrestamoID = v.PrestamoID" & unirSQL & "WHERE v.TipoDeCuota = 12 AND v.Estado <> 2" & entre(q, "v.Fecha", desde, hasta) & porCargo(q, cargo, empleadoID) &
                " GROUP BY p.EmpleadoID, e.Nombres, e.Apellidos ORDER BY 1"
            Return emitir("Indice De Eficiencia", rango(desde, hasta), sql, q)
        End Function

        ''' <summary>Lista De Clientes: the clients with active loans, with what they owe and have overdue (less what was paid on account and forgiven).</summary>
        Public Sub listaDeClientes()
            Try
                Dim q As New consulta
                ' Parameters go in call order: today, the disabled state, the stage, then the role
                ' values.
                Dim hoy As String = q.p(currentDate)
                ' What is left of a charge after payments on account, with no cut; the join's
                ' condition already keeps only unpaid charges.
                Dim resto As String = restoDe(recibidoAl(q, "FALSE"))
                ' The state test sits in the LEFT JOIN's ON, so an active loan with nothing
                ' pending is still listed, with balance 0. Vencido's CASE has no ELSE, so charges
                ' not yet due give null, which SUM skips and COALESCE turns into 0. All kinds of
                ' charge count, not only installments.
                Dim sql As String = "SELECT cl.Identificacion AS ""Identificación"", " & clienteSQL & " AS ""Cliente"", cl.Telefono AS ""Teléfono"", COUNT(DISTINCT p.PrestamoID) AS ""Préstamos"", " &
                    "COALESCE(SUM" & resto & ", 0) AS ""Balance"", COALESCE(SUM(CASE WHEN v.Fecha < " & hoy & " THEN " & resto & " END), 0) AS ""Vencido"" " &
                    "FROM prestamos p" & unirSQL & "LEFT JOIN pagos_view v ON v.PrestamoID = p.PrestamoID AND v.Estado NOT IN (1, 2) WHERE p.Etapa = " & q.p(CInt(etapaDePrestamo.Activo)) &
                    porCargo(q, PTent.oConfig.curEmpleadoCargo, PTent.oConfig.curEmpleadoID) & " GROUP BY p.ClienteID, cl.Identificacion, cl.Nombres, cl.Apellidos, cl.Telefono ORDER BY 2"
                ' The file path emitir returns is not kept.
                emitir("Lista De Clientes", "Al " & currentDate.ToShortDateString, sql, q)
            Catch ex As Exception
                ' Any failure is logged and not thrown on.
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
#End Region

#Region "Informes (R14, R15, R16)"
        Public Function InformeDeCobros(ByVal nombre As String, ByVal cargo As Object, ByVal empleadoID As Integer) As String
            Dim q As New consulta
            ' Charges of that employee's loans due before now.
            Return hojaDeCobros("Informe para Cobros Vencidos de " & nombre, "Al " & currentDate.ToShortDateString, porEmpleado(q, empleadoID), q, currentDate)
        End Function

        Public Function InformeDeCobros(ByVal tabla As prestamosDS.spPrestamosDataTable, ByVal tipo As tipoDeInformes, ByVal titulo As String) As String
            Dim q As New consulta
            ' Charges due before now on the loans of the list.
            Return hojaDeCobros("Informe de Cobros " & titulo, "Al " & currentDate.ToShortDateString, prestamosDe(q, tabla), q, currentDate)
        End Function

        Public Function InformeDeCobrosHasta(ByVal nombre As String, ByVal cargo As Object, ByVal empleadoID As Integer, ByVal hasta As Date) As String
            Dim q As New consulta
            ' Charges due through the end of hasta.
            Return hojaDeCobros("Informe de Cobros de " & nombre, "Hasta " & hasta.ToShortDateString, porEmpleado(q, empleadoID), q, hasta.Date.AddDays(1))
        End Function

        Public Function InformeDeCobrosHasta(ByVal sucursalID As Short, ByVal hasta As Date) As String
            Dim q As New consulta
            ' The same for one office, read by Val as in porSucursal.
            Return hojaDeCobros("Informe de Cobros de la Sucursal " & sucursalID, "Hasta " & hasta.ToShortDateString, porSucursal(q, sucursalID), q, hasta.Date.AddDays(1))
        End Function

        Public Function InformeDeCobrosHasta(ByVal tabla As prestamosDS.spPrestamosDataTable, ByVal hasta As Date, ByVal titulo As String) As String
            Dim q As New consulta
            ' The same for the loans of the list.
            Return hojaDeCobros("Cobrable en Cartera " & titulo, "Hasta " & hasta.ToShortDateString, prestamosDe(q, tabla), q, hasta.Date.AddDays(1))
        End Function

        Public Function InformeDeCarterasHasta(ByVal nombre As String, ByVal cargo As Object, ByVal empleadoID As Object, ByVal hasta As Date) As String
            Dim q As New consulta
            ' The payroll sheet of one employee's loans, through the end of hasta.
            Return hojaDeNomina("Nómina de " & nombre, "Hasta " & hasta.ToShortDateString, porEmpleado(q, empleadoID), q, hasta.Date.AddDays(1))
        End Function

        Public Function InformeDeCarterasHasta(ByVal tabla As prestamosDS.spPrestamosDataTable, ByVal tipo As tipoDeInformes, ByVal hasta As Date, ByVal titulo As String) As String
            Dim q As New consulta
            ' The same for the loans of the list.
            Return hojaDeNomina("Nómina de " & titulo, "Hasta " & hasta.ToShortDateString, prestamosDe(q, tabla), q, hasta.Date.AddDays(1))
        End Function

        Public Function InformeDeCuotasVencidas() As String
            Dim q As New consulta
            ' Charges unpaid now and due before now, limited to what the signed-in role may see.
            Return desgloseDeCargos("Cuotas Vencidas", "Al " & currentDate.ToShortDateString, " AND NOT {pagada} AND v.Fecha < " & q.p(currentDate) & porCargo(q, PTent.oConfig.curEmpleadoCargo, PTent.oConfig.curEmpleadoID), q, currentDate)
        End Function

        Public Function InformeDeCobrosPotenciales(ByVal hasta As Date) As String
            Dim q As New consulta
            ' Charges due through the end of hasta, limited to what the signed-in role may see.
            Return hojaDeCobros("Cobros Potenciales", "Hasta " & hasta.ToShortDateString, porCargo(q, PTent.oConfig.curEmpleadoCargo, PTent.oConfig.curEmpleadoID), q, hasta.Date.AddDays(1))
        End Function

        ''' <summary>The collection sheet of a range, for the parameters dialog of Cobros Detallados.</summary>
        Public Function InformeDeCobrosDetallados(ByVal desde As Date, ByVal hasta As Date) As String
            Dim q As New consulta
            ' Charges due in the range, as they stood at its end, limited to what the signed-in
            ' role may see.
            Return desgloseDeCargos("Cobros Detallados", rango(desde, hasta), entre(q, "v.Fecha", desde, hasta) & porCargo(q, PTent.oConfig.curEmpleadoCargo, PTent.oConfig.curEmpleadoID), q, hasta)
        End Function
#End Region
    End Class
End Namespace
