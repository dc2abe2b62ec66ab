Imports CoreDB

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>An employee, as the staff combos and titles show it.</summary>
        Public Function retrieveEmpleado(ByVal empleadoID As Integer) As coreTech.Empleado
            Return New coreTech.Empleado(retrieveEmpleadoRow(empleadoID))
        End Function

        ''' <summary>The next number of an index (e-mails, calls, requests…), taken for the employee who asks.</summary>
        Public Function processIndex(ByVal indice As coreTypes.IndexesID, ByVal empleadoID As Integer, Optional ByVal tipo As Object = Nothing, Optional ByVal cantidad As Integer = 1) As Long
            Return CLng(accesoDatos.escalar("INSERT INTO indices (IndiceID, Ambito, Valor) VALUES (@p0, 0, 1) ON CONFLICT (IndiceID, Ambito) DO UPDATE SET Valor = indices.Valor + 1 RETURNING Valor", indice))
        End Function

        ''' <summary>Ends the employee's use of an index. The counter hands each number out once, so nothing is held back.</summary>
        Public Sub releaseIndexID(ByVal indice As coreTypes.IndexesID, ByVal empleadoID As Integer)
        End Sub

        ''' <summary>The employees with their office, role and state, written as a page in the temporary folder and opened.</summary>
        Public Sub reporteEstadoDeEmpleados()
            Dim tabla As DataTable = accesoDatos.llenar(New DataTable, "SELECT trim(e.Nombres || ' ' || coalesce(e.Apellidos, '')) AS Nombre, o.Nombre AS Oficina, e.Cargo, e.Estado, e.Telefono, e.Email " &
                                                         "FROM empleados e LEFT JOIN oficinas o ON o.OficinaID = e.OficinaID ORDER BY o.Nombre, e.Nombres")
            Dim html As New Text.StringBuilder("<html><head><meta charset=""utf-8""><title>Estado de Empleados</title></head><body><h2>Estado de Empleados</h2><table border=""1"" cellpadding=""4"">" &
                                               "<tr><th>Empleado</th><th>Sucursal</th><th>Cargo</th><th>Estado</th><th>Teléfono</th><th>Correo</th></tr>")
            For Each fila As DataRow In tabla.Rows
                html.Append("<tr>")
                For Each valor As Object In {fila("Nombre"), fila("Oficina"), CType(CInt(fila("Cargo")), coreTypes.RecursoRol), CType(CInt(fila("Estado")), coreTypes.empleadoEstado), fila("Telefono"), fila("Email")}
                    html.Append("<td>" & Net.WebUtility.HtmlEncode(valor.ToString) & "</td>")
                Next
                html.Append("</tr>")
            Next
            Dim archivo As String = IO.Path.Combine(IO.Path.GetTempPath, "EstadoDeEmpleados.html")
            IO.File.WriteAllText(archivo, html.Append("</table></body></html>").ToString)
            Process.Start("Explorer.exe", """" & archivo & """")
        End Sub

        ''' <summary>Removes the active insurance of a loan (it stays listed as removed).</summary>
        Public Sub eliminarSegurosActivos(ByVal prestamoID As String)
            Dim eliminados As Integer = accesoDatos.ejecutar("UPDATE seguros SET Estado = 1 WHERE PrestamoID = @p0 AND Estado = 0", prestamoID)
            Debug.debugg.handleMessage(eliminados & " seguros activos del préstamo " & prestamoID & " han sido eliminados.")
        End Sub

        ''' <summary>Voids the pending insurance installment (a seguros_pagos row) shown on the focused installment.</summary>
        Public Sub anularCuotaDeSeguro(ByVal prestamoID As String, ByVal cuotaNumero As Short, ByVal seguroPagoID As Long)
            Dim numero As Object = accesoDatos.escalar("UPDATE seguros_pagos SET Estado = @p2 WHERE SeguroPagoID = @p0 AND PrestamoID = @p1 AND Estado NOT IN (@p2, @p3) RETURNING Numero",
                                                       seguroPagoID, prestamoID, coreTypes.estados.Inhabilitado, coreTypes.estados.Cancelado)
            If numero Is Nothing Then
                Debug.debugg.handleMessage("La cuota seleccionada del préstamo " & prestamoID & " no tiene una cuota de seguro pendiente.")
                Exit Sub
            End If
            PTent.statusText.Text = "La cuota de seguro " & CStr(numero) & " del préstamo " & prestamoID & " ha sido anulada."
        End Sub
    End Class
End Namespace
