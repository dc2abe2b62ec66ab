Imports System.Net
Imports CoreDB

Namespace Global.ProBase
    Partial Public Class Notificaciones
        ''' <summary>The credit bureau the report goes to (Parametros.ProveedorReportesCrediticios).</summary>
        Public Property curProveedor As Object
        ''' <summary>The long report (Reportar Historiales de Créditos) adds the contact data and the installments.</summary>
        Public Property versionLarga As Object

        ''' <summary>
        ''' Sends the credit bureau the credit history of every client with loans: per loan what was
        ''' lent, what is pending and overdue today and the longest delay, as semicolon-separated
        ''' lines, to the maker's services (curConf.servidorDeServicios). Runs on its own thread and
        ''' says how it went.
        ''' </summary>
        Public Sub processReporteCrediticio()
            Try
                Dim larga As Boolean = CBool(If(versionLarga, False))
                Dim tabla As DataTable = accesoDatos.llenar(New DataTable,
                    "SELECT cl.Identificacion, TRIM(cl.Nombres || ' ' || cl.Apellidos) AS Cliente, p.PrestamoID, p.Fecha::date AS Fecha, COALESCE(p.MontoPrestamo, 0) AS Prestado, " &
                    "COALESCE(SUM(CASE WHEN c.Estado NOT IN (1, 2) THEN c.Monto END), 0) AS Balance, COALESCE(SUM(CASE WHEN c.Estado NOT IN (1, 2) AND c.Fecha < @p0 THEN c.Monto END), 0) AS Vencido, " &
                    "COALESCE(MAX(CASE WHEN c.Estado NOT IN (1, 2) AND c.Fecha < @p0 THEN CAST(@p0 AS date) - c.Fecha::date END), 0) AS DiasDeAtraso, p.Etapa, " &
                    "cl.Telefono, cl.Direccion, COUNT(c.CuotaID) AS Cuotas, COUNT(CASE WHEN c.Estado = 1 THEN 1 END) AS Pagadas " &
                    "FROM prestamos p JOIN clientes cl ON cl.ClienteID = p.ClienteID LEFT JOIN cuotas c ON c.PrestamoID = p.PrestamoID " &
                    "GROUP BY p.PrestamoID, cl.ClienteID ORDER BY cl.Identificacion, p.PrestamoID", Date.Today)
                Dim columnas As Integer = If(larga, tabla.Columns.Count, tabla.Columns.Count - 4)
                Dim texto As New Text.StringBuilder
                For Each fila As DataRow In tabla.Rows
                    texto.AppendLine(String.Join(";", (From i In Enumerable.Range(0, columnas) Select reporteArchivo.texto(fila(i)).Replace(";", ","))))
                Next
                Dim proveedor As String = If(String.IsNullOrEmpty(Convert.ToString(curProveedor)), "general", Convert.ToString(curProveedor))
                Using cliente As New WebClient With {.Encoding = Text.Encoding.UTF8}
                    cliente.UploadString(New Uri(New Uri(Config.curConf.servidorDeServicios), "reportes-crediticios/" & Uri.EscapeDataString(proveedor)), "POST", texto.ToString)
                End Using
                Debug.debugg.handleMessage("El historial de créditos de " & tabla.Rows.Count & " préstamos fue enviado a " & proveedor & ".")
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
